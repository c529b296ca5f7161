using System;
using System.Collections.Generic;

using Solvonex.Interfaces;
using Solvonex.Design;

namespace Solvonex.Classes
{
    /// <summary>
    /// Contains a collection of PointerCompass objects.
    /// </summary>
    public class PointerCompassCollection : CollectionBase
    {
        /// <summary>
        /// Retrieves the design time editor Form.
        /// </summary>
        /// <returns></returns>
        protected override PlugInStandard GetPlugIn()
        {
            return new PointerCompassCollectionEditorPlugIn();
        }

        /// <summary>
        /// Sets the title of the design time editor Form.
        /// </summary>
        /// <returns></returns>
        protected override string GetPlugInTitle()
        {
            return "Pointer Collection";
        }

        /// <summary>
        /// Creates a new PointerCompass collection without an owner.
        /// </summary>
        public PointerCompassCollection()
            : base(null) { }

        /// <summary>
        /// Creates a new PointerCompass collection for the specified pointer gauge.
        /// </summary>
        /// <param name="componentBase">The Pointer gauge object.</param>
        public PointerCompassCollection(IComponentBase componentBase)
            : base(componentBase) { }


        #region Methods

        /// <summary>
        /// Gets a PointerCompass object at the specific index in the collection.
        /// </summary>
        /// <param name="index">The index of the PointerCompass item.</param>
        /// <returns></returns>
        public PointerCompass this[int index]
        {
            // The cast with as yields null instead of throwing when the stored item is not a
            // PointerCompass.
            get { return (List[index] as PointerCompass); }
            set { List[index] = value; }
        }

        /// <summary>
        /// Copies the object to an array.
        /// </summary>
        /// <param name="array">The array to copy to.</param>
        /// <param name="index">The index to start the copy at.</param>
        public void CopyTo(PointerCompass[] array, int index)
        {
            ((System.Collections.ICollection)this).CopyTo(array, index);
        }

        /// <summary>
        /// Adds a PointerCompass object to the collection.
        /// </summary>
        /// <param name="value">The PointerCompass object.</param>
        /// <returns></returns>
        public int Add(PointerCompass value)
        {
            // Returns the index at which the pointer was added.
            return (List.Add(value));
        }
        /// <summary>
        /// Inserts a PointerCompass object at the specified index in the collection.
        /// </summary>
        /// <param name="index">The index to insert at.</param>
        /// <param name="value">The PointerCompass object.</param>
        public void Insert(int index, PointerCompass value)
        {
            List.Insert(index, value);
        }
        /// <summary>
        /// Removes a PointerCompass object from the collection.
        /// </summary>
        /// <param name="value"></param>
        public void Remove(PointerCompass value)
        {
            List.Remove(value);
        }

        /// <summary>
        /// Gets the index of a PointerCompass object in the collection.
        /// </summary>
        /// <param name="value">The PointerCompass object to find the index of.</param>
        /// <returns></returns>
        public int IndexOf(PointerCompass value)
        {
            return (List.IndexOf(value));
        }
        /// <summary>
        /// Indicates if a PointerCompass object in within the collection.
        /// </summary>
        /// <param name="value">The PointerCompass object to search for.</param>
        /// <returns></returns>
        public bool Contains(PointerCompass value)
        {
            return (List.Contains(value));
        }

        #endregion Methods
        #region Standard Methods

        /// <summary>
        /// Resets the pointer compass collection back to default by clearing existing data and adding a new PointerCompass object.
        /// </summary>
        public override void Reset()
        {
            // Reset leaves exactly one pointer with its default settings rather than an empty
            // collection.
            Clear();
            Add(new PointerCompass());
        }
        #endregion Standard Methods


    }
}

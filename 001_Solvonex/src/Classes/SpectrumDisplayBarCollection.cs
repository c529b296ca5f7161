using System;
using System.Collections.Generic;

namespace Solvonex.Classes
{
    /// <summary>
    /// Provides a strongly-typed collection of <see cref="SpectrumDisplayBar"/> objects.
    /// </summary>
    public class SpectrumDisplayBarCollection : CollectionBase
    {
        #region Constructors and destructor

        /// <summary>
        /// The collection has no owning component.
        /// </summary>
        public SpectrumDisplayBarCollection()
            : base(null)
        {
        }

        /// <summary>
        /// The owner passed here is handed to CollectionBase. SpectrumDisplay passes itself.
        /// </summary>
        public SpectrumDisplayBarCollection(Solvonex.Interfaces.IComponentBase componentBase)
            : base(componentBase)
        {
        }

        #endregion Constructors and destructor

        #region Methods

        /// <summary>
        /// Gets or sets the indexer.
        /// </summary>
        /// <value>SpectrumDisplayBar</value>
        public SpectrumDisplayBar this[int index]
        {
            get
            {
                // The "as" cast gives null for any entry that is not a SpectrumDisplayBar.
                return (List[index] as SpectrumDisplayBar);
            }
            set
            {
                List[index] = value;
            }
        }

        /// <summary>
        /// Copies the entire collection to a compatible one-dimensional <see cref="Array"/>, starting at the specified target index.
        /// </summary>
        /// <param name="array">The one-dimensional <see cref="Array"/> that is the destination of the elements copied fro the collection.</param>
        /// <param name="index">A 32-bit integer that represents the index in the collection at which copying begins.</param>
        public void CopyTo(SpectrumDisplayBar[] array, int index)
        {
            (this as System.Collections.ICollection).CopyTo(array, index);
        }

        /// <summary>
        /// Adds an item to the collection.
        /// </summary>
        /// <param name="value">The <see cref="SpectrumDisplayBar"/> to add to the collection.</param>
        /// <returns>A int value indicating where the <see cref="SpectrumDisplayBar"/> was inserted.</returns>
        public int Add(SpectrumDisplayBar value)
        {
            // Returns the index of the new item. SpectrumDisplay relies on it matching the loop
            // index.
            return List.Add(value);
        }

        /// <summary>
        /// Inserts an item to the collection at the specified index.
        /// </summary>
        /// <param name="index">The index at which to insert value</param>
        /// <param name="value">The <see cref="SpectrumDisplayBar"/> to add to the collection.</param>
        public void Insert(int index, SpectrumDisplayBar value)
        {
            List.Insert(index, value);
        }

        /// <summary>
        /// Removes an item from the collection.
        /// </summary>
        /// <param name="value">The <see cref="SpectrumDisplayBar"/> to remove from the collection.</param>
        public void Remove(SpectrumDisplayBar value)
        {
            // Removes the first matching item. A missing item leaves the list unchanged.
            List.Remove(value);
        }

        /// <summary>
        /// Returns the index of an item in the collection.
        /// </summary>
        /// <param name="value">The <see cref="SpectrumDisplayBar"/> to locate.</param>
        /// <returns>The index of value if found in the collection; otherwise, -1.</returns>
        public int IndexOf(SpectrumDisplayBar value)
        {
            return List.IndexOf(value);
        }

        /// <summary>
        /// Determines whether or not the item is in the collection.
        /// </summary>
        /// <param name="value">The <see cref="SpectrumDisplayBar"/> to locate.</param>
        /// <returns>true if the value is in the collection; otherwise, false.</returns>
        public bool Contains(SpectrumDisplayBar value)
        {
            return List.Contains(value);
        }

        #endregion Methods
    }
}

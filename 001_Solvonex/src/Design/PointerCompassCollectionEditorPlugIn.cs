using System;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

using Solvonex.Classes;

namespace Solvonex.Design
{
    /// <summary>
    /// Design time editor for a collection of compass pointers.
    /// </summary>
    [DesignerCategory("code")]
    [ToolboxItem(false)]
    public class PointerCompassCollectionEditorPlugIn : PlugInCollection
    {
        /// <summary>
        /// Creates the editor.
        /// </summary>
        public PointerCompassCollectionEditorPlugIn()
        {
            Title = "Pointer Collection Editor";
        }

        /// <summary>
        /// Returns the plug in pool.
        /// </summary>
        /// <returns></returns>
        protected override PlugInStandard[] CreatePlugInPool()
        {
            // The pool order must match the indexes returned by GetPlugInIndex and used by
            // GetClassPlugIn.
            PlugInStandard[] temp = new PlugInStandard[1];
            temp[0] = new PointerCompassEditorPlugIn();
            return temp;
        }

        /// <summary>
        /// Returns the class plug in.
        /// </summary>
        /// <param name="value">The object to retrieve the plug in from.</param>
        /// <returns></returns>
        protected override PlugInStandard GetClassPlugIn(object value)
        {
            // Only PointerCompass items get an editor; any other item gets null.
            if (value is PointerCompass)
            {
                return PlugInPool[0];
            }
            return null;
        }

        /// <summary>
        /// Returns the plug in index.
        /// </summary>
        /// <param name="value">The object to retrieve the plug in from.</param>
        /// <returns></returns>
        protected override int GetPlugInIndex(object value)
        {
            // Every item maps to pool index 0, because the pool holds only the pointer editor.
            if (value is PointerCompass)
            {
                return 0;
            }
            return 0;
        }

        /// <summary>
        /// Return the object's types.
        /// </summary>
        protected override Type[] Types
        {
            get
            {
                Type[] temp = new Type[1];
                temp[0] = typeof(PointerCompass);
                return temp;
            }
        }
    }
}

/*
 * Collection editor for MatrixLedCollection items, with MatrixLed as the only listed item type. A
 * pool of one MatrixLedEditorPlugIn serves every LED. GetClassPlugIn hands that editor out for a
 * MatrixLed and returns null for anything else, while GetPlugInIndex gives 0 for any value.
 */
using System;
using System.ComponentModel;
using Solvonex.Classes;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
    [System.ComponentModel.DesignerCategory("code")]
    [System.ComponentModel.ToolboxItem(false)]
    public class MatrixLedCollectionEditorPlugIn : PlugInCollection
    {
		public MatrixLedCollectionEditorPlugIn()
		{
			Title = "Led Collection Editor";
		}

        protected override PlugInStandard[] CreatePlugInPool()
		{
			PlugInStandard[] plugInPool = new PlugInStandard[1];

            plugInPool[0] = new MatrixLedEditorPlugIn();

			return plugInPool;
		}
 
		protected override PlugInStandard GetClassPlugIn(object value)
		{                
            if (value is MatrixLed) return PlugInPool[0];
            return null;
		}
 
		protected override int GetPlugInIndex(object value)
		{
            if (value is MatrixLed) return 0;
            return 0;
		}
 
		protected override Type[] Types
		{
			get 
			{
				return new Type[]
				{
					typeof(MatrixLed),
				};
			}
		}
	}
}

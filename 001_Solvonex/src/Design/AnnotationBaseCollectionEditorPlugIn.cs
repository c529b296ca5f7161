using System;
using System.ComponentModel;
using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for the items of an ObjectCanvas.
	/// </summary>
	[DesignerCategory("code"), ToolboxItem(false)]
	public class AnnotationBaseCollectionEditorPlugIn : PlugInCollection
	{
		public AnnotationBaseCollectionEditorPlugIn()
		{
			Title = "Item Collection Editor";
		}

		/// <summary>
		/// One page per item type, in the order of Types.
		/// </summary>
		protected override PlugInStandard[] CreatePlugInPool()
		{
			return new PlugInStandard[] { new AnnotationImageEditorPlugIn() };
		}

		protected override PlugInStandard GetClassPlugIn(object value)
		{
			if (value is AnnotationImage) return PlugInPool[0];
			return null;
		}

		protected override int GetPlugInIndex(object value)
		{
			return 0;
		}

		protected override Type[] Types
		{
			get { return new Type[] { typeof(AnnotationImage) }; }
		}
	}
}

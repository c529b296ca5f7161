using System;
using System.ComponentModel;

using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for the pointers of a sliding scale.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("code")]
	public class PointerSlidingScaleCollectionEditorPlugIn : PlugInCollection
	{
		public PointerSlidingScaleCollectionEditorPlugIn()
		{
			Title = "Pointer Collection Editor";
		}

		/// <summary>
		/// One page, for the pointers.
		/// </summary>
		protected override PlugInStandard[] CreatePlugInPool()
		{
			return new PlugInStandard[] { new PointerSlidingScaleEditorPlugIn() };
		}

		protected override PlugInStandard GetClassPlugIn(object value)
		{
			if (value is PointerSlidingScale) return PlugInPool[0];
			return null;
		}

		protected override int GetPlugInIndex(object value)
		{
			return 0;
		}

		protected override Type[] Types
		{
			get { return new Type[] { typeof(PointerSlidingScale) }; }
		}
	}
}

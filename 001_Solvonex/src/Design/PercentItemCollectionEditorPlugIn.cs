using System;
using System.ComponentModel;
using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for the items of a PercentBar or PercentPie.
	/// </summary>
	[DesignerCategory("code"), ToolboxItem(false)]
	public class PercentItemCollectionEditorPlugIn : PlugInCollection
	{
		public PercentItemCollectionEditorPlugIn()
		{
			Title = "Item Collection Editor";
		}

		/// <summary>
		/// The pool holds one editor, and it is used for every PercentItem.
		/// </summary>
		protected override PlugInStandard[] CreatePlugInPool()
		{
			return new PlugInStandard[] { new PercentItemEditorPlugIn() };
		}

		protected override PlugInStandard GetClassPlugIn(object value)
		{
			if (value is PercentItem) return PlugInPool[0];
			return null;
		}

		protected override int GetPlugInIndex(object value)
		{
			return 0;
		}

		protected override Type[] Types
		{
			get { return new Type[] { typeof(PercentItem) }; }
		}
	}
}

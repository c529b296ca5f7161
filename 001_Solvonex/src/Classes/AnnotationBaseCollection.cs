using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The items of an ObjectCanvas, drawn in this order (later ones over earlier ones).
	/// </summary>
	public class AnnotationBaseCollection : CollectionBase
	{
		#region Constructor
		public AnnotationBaseCollection(IComponentBase componentBase)
			: base(componentBase)
		{
		}
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.AnnotationBaseCollectionEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Items";
		}
		#endregion

		#region Methods
		public AnnotationBase this[int index]
		{
			get { return List[index] as AnnotationBase; }
			set { List[index] = value; }
		}

		public int Add(AnnotationBase value)
		{
			return List.Add(value);
		}
		#endregion
	}
}

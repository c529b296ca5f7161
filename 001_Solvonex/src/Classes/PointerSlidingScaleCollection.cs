using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The pointers of a sliding scale control; the first one's value is the control's Value.
	/// </summary>
	public class PointerSlidingScaleCollection : CollectionBase
	{
		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PointerSlidingScaleCollectionEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Pointer Collection";
		}
		#endregion

		#region Constructor
		/// <summary>
		/// The pointers of componentBase.
		/// </summary>
		public PointerSlidingScaleCollection(IComponentBase componentBase)
			: base(componentBase)
		{
		}
		#endregion

		#region Methods
		/// <summary>
		/// The pointer at index.
		/// </summary>
		public PointerSlidingScale this[int index]
		{
			get { return (PointerSlidingScale)List[index]; }
			set { List[index] = value; }
		}

		/// <summary>
		/// Adds a pointer and returns its index.
		/// </summary>
		public int Add(PointerSlidingScale value)
		{
			return List.Add(value);
		}

		/// <summary>
		/// Takes a pointer out.
		/// </summary>
		public void Remove(PointerSlidingScale value)
		{
			List.Remove(value);
		}

		/// <summary>
		/// Leaves one pointer with its defaults.
		/// </summary>
		public override void Reset()
		{
			Clear();
			Add(new PointerSlidingScale());
		}
		#endregion
	}
}

using System.Drawing;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The items of a percent display. Each item's share is its value over the sum of all values.
	/// </summary>
	public class PercentItemCollection : CollectionBase
	{
		#region Constructor
		public PercentItemCollection(IComponentBase componentBase)
			: base(componentBase)
		{
		}
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PercentItemCollectionEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Items";
		}
		#endregion

		#region Methods
		public PercentItem this[int index]
		{
			get { return List[index] as PercentItem; }
			set { List[index] = value; }
		}

		public int Add(PercentItem value)
		{
			return List.Add(value);
		}

		/// <summary>
		/// The sum of the items' values.
		/// </summary>
		private double Total
		{
			get
			{
				double total = 0;
				foreach (PercentItem item in List) total += item.Value;
				return total;
			}
		}

		/// <summary>
		/// The item's share of the total, as a fraction (0.25 for a quarter); 0 when the total is 0.
		/// </summary>
		public double GetItemPercent(PercentItem item)
		{
			double total = Total;
			if (total == 0) return 0;
			return item.Value / total;
		}

		/// <summary>
		/// Puts back the three items a new display shows.
		/// </summary>
		public override void Reset()
		{
			Clear();
			Add(new PercentItem("Item 1", 50, Color.Red));
			Add(new PercentItem("Item 2", 30, Color.Blue));
			Add(new PercentItem("Item 3", 20, Color.Lime));
		}
		#endregion
	}
}

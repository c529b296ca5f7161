using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// A plot object that takes a band along one side of the plot (an axis, label or legend) or
	/// its middle (a data view). Objects docked on the same side follow each other outward in
	/// DockOrder.
	/// </summary>
	public abstract class PlotDockObject : PlotObject
	{
		#region Fields
		private int m_DockOrder;
		#endregion

		#region Constructor
		protected override void SetDefaults()
		{
			base.SetDefaults();
			DockOrder = 0;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeDockOrder() { return PropertyShouldSerialize("DockOrder"); }
		private void ResetDockOrder() { PropertyReset("DockOrder"); }
		/// <summary>
		/// The place among the objects docked on the same side; 0 is nearest the data view.
		/// </summary>
		[Description("The place among the objects docked on the same side; 0 is nearest the data view.")]
		public int DockOrder
		{
			get { return m_DockOrder; }
			set
			{
				PropertyUpdateDefault("DockOrder", value);
				if (m_DockOrder != value)
				{
					m_DockOrder = value;
					DoPropertyChange(this, "DockOrder");
				}
			}
		}
		#endregion
	}
}

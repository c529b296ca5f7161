using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// A label docked above the data view; it shows its TitleText.
	/// </summary>
	public class PlotLabelBasic : PlotDockObject
	{
		#region Fields
		private string m_DockDataViewName;
		#endregion

		#region Constructor
		public PlotLabelBasic()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			DockDataViewName = "";
		}
		#endregion

		#region Properties
		private bool ShouldSerializeDockDataViewName() { return PropertyShouldSerialize("DockDataViewName"); }
		private void ResetDockDataViewName() { PropertyReset("DockDataViewName"); }
		/// <summary>
		/// The Name of the data view the label is docked to; empty docks it to the plot.
		/// </summary>
		[Description("The Name of the data view the label is docked to; empty docks it to the plot.")]
		public string DockDataViewName
		{
			get { return m_DockDataViewName; }
			set
			{
				PropertyUpdateDefault("DockDataViewName", value);
				if (m_DockDataViewName != value)
				{
					m_DockDataViewName = value;
					DoPropertyChange(this, "DockDataViewName");
				}
			}
		}
		#endregion
	}
}

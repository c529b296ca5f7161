using System.ComponentModel;

using Solvonex.Instrumentation.Plotting;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the objects a Plot holds in its collections (channels, axes, legends and the like):
	/// each has a Name and a TitleText.
	/// </summary>
	public abstract class PlotObject : SubClassBase
	{
		#region Fields
		private string m_Name;
		private string m_TitleText;
		#endregion

		#region Constructor
		protected override void SetDefaults()
		{
			base.SetDefaults();
			Name = "";
			TitleText = "";
		}
		#endregion

		#region Properties
		private bool ShouldSerializeName() { return PropertyShouldSerialize("Name"); }
		private void ResetName() { PropertyReset("Name"); }
		/// <summary>
		/// The name of the object in its plot.
		/// </summary>
		[Description("The name of the object in its plot.")]
		public string Name
		{
			get { return m_Name; }
			set
			{
				PropertyUpdateDefault("Name", value);
				if (m_Name != value)
				{
					m_Name = value;
					DoPropertyChange(this, "Name");
				}
			}
		}

		private bool ShouldSerializeTitleText() { return PropertyShouldSerialize("TitleText"); }
		private void ResetTitleText() { PropertyReset("TitleText"); }
		/// <summary>
		/// The title the plot shows for the object (a channel's name in the legend, a label's
		/// text).
		/// </summary>
		[Description("The title the plot shows for the object.")]
		public string TitleText
		{
			get { return m_TitleText; }
			set
			{
				PropertyUpdateDefault("TitleText", value);
				if (m_TitleText != value)
				{
					m_TitleText = value;
					DoPropertyChange(this, "TitleText");
				}
			}
		}

		/// <summary>
		/// The plot that holds the object, or null.
		/// </summary>
		internal Plot Plot
		{
			get { return ControlBase as Plot; }
		}
		#endregion

		/// <summary>
		/// The title, so that lists of the objects read well.
		/// </summary>
		public override string ToString()
		{
			return TitleText;
		}
	}
}

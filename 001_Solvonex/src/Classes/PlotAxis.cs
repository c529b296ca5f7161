using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the X and Y axes of a plot: a range, the way its scale is shown, a title and a
	/// colour.
	/// </summary>
	public abstract class PlotAxis : PlotDockObject
	{
		#region Fields
		private PlotScaleRange m_ScaleRange;
		private PlotScaleDisplay m_ScaleDisplay;
		private PlotAxisTitle m_Title;
		#endregion

		#region Constructor
		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_ScaleRange = new PlotScaleRange();
			AddSubClass(m_ScaleRange);
			m_ScaleDisplay = new PlotScaleDisplay(m_ScaleRange);
			AddSubClass(m_ScaleDisplay);
			m_Title = new PlotAxisTitle();
			AddSubClass(m_Title);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Color = Color.White;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the axis line, ticks, labels and title.
		/// </summary>
		[Description("The colour of the axis line, ticks, labels and title.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		/// <summary>
		/// The range of values the axis shows.
		/// </summary>
		[Description("The range of values the axis shows."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotScaleRange ScaleRange
		{
			get { return m_ScaleRange; }
		}

		/// <summary>
		/// How the scale is shown.
		/// </summary>
		[Description("How the scale is shown."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotScaleDisplay ScaleDisplay
		{
			get { return m_ScaleDisplay; }
		}

		/// <summary>
		/// The title of the axis.
		/// </summary>
		[Description("The title of the axis."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotAxisTitle Title
		{
			get { return m_Title; }
		}
		#endregion
	}
}

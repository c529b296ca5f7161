using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// How a plot axis shows its scale: the text of its tick labels, and the axis's range.
	/// </summary>
	public class PlotScaleDisplay : SubClassBase
	{
		#region Fields
		private TextFormatDouble m_TextFormatting;
		private PlotScaleRange m_ScaleRange;
		#endregion

		#region Constructor
		/// <summary>
		/// The scale display of the axis whose range is scaleRange.
		/// </summary>
		internal PlotScaleDisplay(PlotScaleRange scaleRange)
		{
			m_ScaleRange = scaleRange;
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_TextFormatting = new TextFormatDouble();
			AddSubClass(m_TextFormatting);
		}
		#endregion

		#region Properties
		/// <summary>
		/// The format of the tick labels.
		/// </summary>
		[Description("The format of the tick labels."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public TextFormatDouble TextFormatting
		{
			get { return m_TextFormatting; }
		}

		/// <summary>
		/// The range of the axis: the same object as the axis's ScaleRange.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public PlotScaleRange ScaleRange
		{
			get { return m_ScaleRange; }
		}
		#endregion
	}
}

using System.ComponentModel;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// A column of numbers in a percent legend (the items' values or their shares), formatted by
	/// Format. Margin and WidthMin are counted in character widths of the legend's font.
	/// </summary>
	[Description("A column of numbers in a percent legend.")]
	public class PercentLegendColumn : SubClassBase
	{
		#region Fields
		private TextFormatDouble m_Format;
		private int m_Margin;
		private int m_WidthMin;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PercentLegendColumnEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Column";
		}
		#endregion

		#region Constructor
		public PercentLegendColumn()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Format = new TextFormatDouble();
			AddSubClass(m_Format);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Margin = 1;
			WidthMin = 6;
			Visible = true;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeFormat() { return ((ISubClassBase)Format).ShouldSerialize(); }
		private void ResetFormat() { ((ISubClassBase)Format).ResetToDefault(); }
		/// <summary>
		/// How the numbers are written.
		/// </summary>
		[Description("How the numbers are written."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public TextFormatDouble Format
		{
			get { return m_Format; }
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The space before the column, in character widths.
		/// </summary>
		[Description("The space before the column, in character widths.")]
		public int Margin
		{
			get { return m_Margin; }
			set
			{
				PropertyUpdateDefault("Margin", value);
				if (m_Margin != value)
				{
					m_Margin = value;
					DoPropertyChange(this, "Margin");
				}
			}
		}

		private bool ShouldSerializeWidthMin() { return PropertyShouldSerialize("WidthMin"); }
		private void ResetWidthMin() { PropertyReset("WidthMin"); }
		/// <summary>
		/// The least width of the column, in character widths; wider numbers widen it.
		/// </summary>
		[Description("The least width of the column, in character widths.")]
		public int WidthMin
		{
			get { return m_WidthMin; }
			set
			{
				PropertyUpdateDefault("WidthMin", value);
				if (m_WidthMin != value)
				{
					m_WidthMin = value;
					DoPropertyChange(this, "WidthMin");
				}
			}
		}

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the column is shown.
		/// </summary>
		[Description("Whether the column is shown.")]
		public bool Visible
		{
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}
		#endregion
	}
}

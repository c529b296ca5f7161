using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Where text sits along one direction of its rectangle: at the near end, in the middle or at
	/// the far end, kept Margin away from the end it is aligned to.
	/// </summary>
	[DefaultProperty("Style")]
	[Description("Controls where text sits along one direction.")]
	public class TextAlign : SubClassBase
	{
		#region Fields
		private StringAlignment m_Style;
		private double m_Margin;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.TextAlignEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Alignment";
		}
		#endregion

		#region Constructor
		public TextAlign()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Style = StringAlignment.Near;
			Margin = 0;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// Near, Center or Far.
		/// </summary>
		[Description("Near, Center or Far.")]
		public StringAlignment Style
		{
			get { return m_Style; }
			set
			{
				PropertyUpdateDefault("Style", value);
				if (m_Style != value)
				{
					m_Style = value;
					DoPropertyChange(this, "Style");
				}
			}
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The space kept from the end the text is aligned to, in characters of the font (0.5 is
		/// half a character). Centred text keeps it from both ends.
		/// </summary>
		[Description("The space kept from the end the text is aligned to, in characters of the font.")]
		public double Margin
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
		#endregion

		#region Layout
		/// <summary>
		/// The margin in pixels for a character that is charSize pixels long in this direction.
		/// </summary>
		internal int GetMarginPixels(int charSize)
		{
			return (int)(Margin * charSize);
		}

		/// <summary>
		/// The pixels the margin adds to the length text needs: once, or twice when centred.
		/// </summary>
		internal int GetRequiredMargin(int charSize)
		{
			int margin = GetMarginPixels(charSize);
			return Style == StringAlignment.Center ? 2 * margin : margin;
		}

		/// <summary>
		/// Shrinks the span start..start+length by the margin on the side (or sides) the text is
		/// aligned to.
		/// </summary>
		internal void ApplyMargin(ref int start, ref int length, int charSize)
		{
			int margin = GetMarginPixels(charSize);
			switch (Style)
			{
				case StringAlignment.Near:
					start += margin;
					length -= margin;
					break;
				case StringAlignment.Far:
					length -= margin;
					break;
				default:
					start += margin;
					length -= 2 * margin;
					break;
			}
			if (length < 0) length = 0;
		}
		#endregion
	}
}

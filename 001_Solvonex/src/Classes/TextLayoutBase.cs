using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// What the text layouts share: the line-breaking, clipping and trimming of the text they
	/// draw. Subclasses place the text in its rectangle.
	/// </summary>
	public abstract class TextLayoutBase : SubClassBase, ITextLayoutBase
	{
		#region Fields
		private StringTrimming m_Trimming;
		private bool m_LineLimit;
		private bool m_MeasureTrailingSpaces;
		private bool m_NoWrap;
		private bool m_NoClip;
		#endregion

		#region Interface
		void ITextLayoutBase.Draw(GraphicsAPI g, Font font, Brush brush, string text, Rectangle r)
		{
			Draw(g, font, brush, text, r);
		}
		#endregion

		#region Properties
		private bool ShouldSerializeTrimming() { return PropertyShouldSerialize("Trimming"); }
		private void ResetTrimming() { PropertyReset("Trimming"); }
		/// <summary>
		/// How text that does not fit is cut short.
		/// </summary>
		[Description("How text that does not fit is cut short.")]
		public StringTrimming Trimming
		{
			get { return m_Trimming; }
			set
			{
				PropertyUpdateDefault("Trimming", value);
				if (m_Trimming != value)
				{
					m_Trimming = value;
					DoPropertyChange(this, "Trimming");
				}
			}
		}

		private bool ShouldSerializeLineLimit() { return PropertyShouldSerialize("LineLimit"); }
		private void ResetLineLimit() { PropertyReset("LineLimit"); }
		/// <summary>
		/// Only whole lines are shown; a line that would be cut off at the bottom is left out.
		/// </summary>
		[Description("Only whole lines are shown.")]
		public bool LineLimit
		{
			get { return m_LineLimit; }
			set
			{
				PropertyUpdateDefault("LineLimit", value);
				if (m_LineLimit != value)
				{
					m_LineLimit = value;
					DoPropertyChange(this, "LineLimit");
				}
			}
		}

		private bool ShouldSerializeMeasureTrailingSpaces() { return PropertyShouldSerialize("MeasureTrailingSpaces"); }
		private void ResetMeasureTrailingSpaces() { PropertyReset("MeasureTrailingSpaces"); }
		/// <summary>
		/// Spaces at the end of a line count in its width.
		/// </summary>
		[Description("Spaces at the end of a line count in its width.")]
		public bool MeasureTrailingSpaces
		{
			get { return m_MeasureTrailingSpaces; }
			set
			{
				PropertyUpdateDefault("MeasureTrailingSpaces", value);
				if (m_MeasureTrailingSpaces != value)
				{
					m_MeasureTrailingSpaces = value;
					DoPropertyChange(this, "MeasureTrailingSpaces");
				}
			}
		}

		private bool ShouldSerializeNoWrap() { return PropertyShouldSerialize("NoWrap"); }
		private void ResetNoWrap() { PropertyReset("NoWrap"); }
		/// <summary>
		/// Lines are not broken to fit the width.
		/// </summary>
		[Description("Lines are not broken to fit the width.")]
		public bool NoWrap
		{
			get { return m_NoWrap; }
			set
			{
				PropertyUpdateDefault("NoWrap", value);
				if (m_NoWrap != value)
				{
					m_NoWrap = value;
					DoPropertyChange(this, "NoWrap");
				}
			}
		}

		private bool ShouldSerializeNoClip() { return PropertyShouldSerialize("NoClip"); }
		private void ResetNoClip() { PropertyReset("NoClip"); }
		/// <summary>
		/// Text may be drawn outside its rectangle.
		/// </summary>
		[Description("Text may be drawn outside its rectangle.")]
		public bool NoClip
		{
			get { return m_NoClip; }
			set
			{
				PropertyUpdateDefault("NoClip", value);
				if (m_NoClip != value)
				{
					m_NoClip = value;
					DoPropertyChange(this, "NoClip");
				}
			}
		}
		#endregion

		#region Layout
		/// <summary>
		/// A new StringFormat with these settings; the caller disposes it.
		/// </summary>
		protected StringFormat CreateStringFormat(StringAlignment alignment, StringAlignment lineAlignment)
		{
			StringFormat format = new StringFormat();
			format.Alignment = alignment;
			format.LineAlignment = lineAlignment;
			format.Trimming = Trimming;
			if (LineLimit) format.FormatFlags |= StringFormatFlags.LineLimit;
			if (MeasureTrailingSpaces) format.FormatFlags |= StringFormatFlags.MeasureTrailingSpaces;
			if (NoWrap) format.FormatFlags |= StringFormatFlags.NoWrap;
			if (NoClip) format.FormatFlags |= StringFormatFlags.NoClip;
			return format;
		}

		/// <summary>
		/// The size of one character of font, which margins are counted in.
		/// </summary>
		protected static Size GetCharSize(GraphicsAPI g, Font font)
		{
			return g.MeasureString("A", font, true);
		}

		/// <summary>
		/// Draws text in r with brush and font.
		/// </summary>
		protected abstract void Draw(GraphicsAPI g, Font font, Brush brush, string text, Rectangle r);
		#endregion
	}
}

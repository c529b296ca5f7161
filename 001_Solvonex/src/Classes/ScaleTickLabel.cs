using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// A kind of scale tick that carries a label (the mid and major ticks): the tick's look plus
	/// the label's font, colour, visibility and its distance from the ticks.
	/// </summary>
	[DefaultProperty("Length"), Description("The look of a kind of labelled scale tick.")]
	public class ScaleTickLabel : ScaleTick
	{
		#region Fields
		private bool m_TextVisible;
		private int m_TextMargin;
		#endregion

		#region Constructor
		protected override void SetDefaults()
		{
			base.SetDefaults();
			Length = 5;
			Font = null;
			ForeColor = Color.Empty;
			TextVisible = true;
			TextMargin = 2;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeFont() { return PropertyShouldSerialize("Font"); }
		private void ResetFont() { PropertyReset("Font"); }
		/// <summary>
		/// The font of the labels; null uses the control's font.
		/// </summary>
		[Description("The font of the labels; none uses the control's font.")]
		public new Font Font
		{
			get { return base.Font; }
			set { base.Font = value; }
		}

		private bool ShouldSerializeForeColor() { return PropertyShouldSerialize("ForeColor"); }
		private void ResetForeColor() { PropertyReset("ForeColor"); }
		/// <summary>
		/// The colour of the labels; Empty uses the control's ForeColor.
		/// </summary>
		[Description("The colour of the labels; Empty uses the control's ForeColor.")]
		public new Color ForeColor
		{
			get { return base.ForeColor; }
			set { base.ForeColor = value; }
		}

		private bool ShouldSerializeTextVisible() { return PropertyShouldSerialize("TextVisible"); }
		private void ResetTextVisible() { PropertyReset("TextVisible"); }
		/// <summary>
		/// Whether these ticks are labelled.
		/// </summary>
		[Description("Whether these ticks are labelled.")]
		public bool TextVisible
		{
			get { return m_TextVisible; }
			set
			{
				PropertyUpdateDefault("TextVisible", value);
				if (m_TextVisible != value)
				{
					m_TextVisible = value;
					DoPropertyChange(this, "TextVisible");
				}
			}
		}

		private bool ShouldSerializeTextMargin() { return PropertyShouldSerialize("TextMargin"); }
		private void ResetTextMargin() { PropertyReset("TextMargin"); }
		/// <summary>
		/// The gap in pixels between the band of the ticks and the labels.
		/// </summary>
		[Description("The gap in pixels between the ticks and the labels.")]
		public int TextMargin
		{
			get { return m_TextMargin; }
			set
			{
				PropertyUpdateDefault("TextMargin", value);
				if (m_TextMargin != value)
				{
					m_TextMargin = value;
					DoPropertyChange(this, "TextMargin");
				}
			}
		}
		#endregion
	}
}

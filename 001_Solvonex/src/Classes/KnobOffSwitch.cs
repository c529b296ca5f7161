using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// The off switch of a knob: a lamp on the face at the start of the scale, lit in ColorOn or
	/// ColorOff. A click on it switches the knob on or off; while it is off the pointer stands
	/// OffsetAngle degrees before the start of the scale.
	/// </summary>
	[DefaultProperty("Enabled"), Description("The off switch of a knob.")]
	public class KnobOffSwitch : SubClassBase
	{
		#region Fields
		private bool m_On;
		private Color m_ColorOn;
		private Color m_ColorOff;
		private int m_Size;
		private int m_Margin;
		private double m_OffsetAngle;
		// Where the lamp was last drawn; empty while it is not shown.
		private Rectangle m_HitRectangle;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.KnobOffSwitchEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Off Switch";
		}
		#endregion

		#region Constructor
		public KnobOffSwitch()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Enabled = false;
			On = true;
			ColorOn = Color.Lime;
			ColorOff = Color.Red;
			Size = 5;
			Margin = 2;
			OffsetAngle = 20;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeEnabled() { return PropertyShouldSerialize("Enabled"); }
		private void ResetEnabled() { PropertyReset("Enabled"); }
		/// <summary>
		/// Whether the knob has the switch.
		/// </summary>
		[Description("Whether the knob has the switch.")]
		public bool Enabled
		{
			get { return EnabledInternal; }
			set { EnabledInternal = value; }
		}

		private bool ShouldSerializeOn() { return PropertyShouldSerialize("On"); }
		private void ResetOn() { PropertyReset("On"); }
		/// <summary>
		/// Whether the switch is on.
		/// </summary>
		[Description("Whether the switch is on.")]
		public bool On
		{
			get { return m_On; }
			set
			{
				PropertyUpdateDefault("On", value);
				if (m_On != value)
				{
					m_On = value;
					DoPropertyChange(this, "On");
				}
			}
		}

		private bool ShouldSerializeColorOn() { return PropertyShouldSerialize("ColorOn"); }
		private void ResetColorOn() { PropertyReset("ColorOn"); }
		/// <summary>
		/// The colour of the lamp while the switch is on.
		/// </summary>
		[Description("The colour of the lamp while the switch is on.")]
		public Color ColorOn
		{
			get { return m_ColorOn; }
			set
			{
				PropertyUpdateDefault("ColorOn", value);
				if (m_ColorOn != value)
				{
					m_ColorOn = value;
					DoPropertyChange(this, "ColorOn");
				}
			}
		}

		private bool ShouldSerializeColorOff() { return PropertyShouldSerialize("ColorOff"); }
		private void ResetColorOff() { PropertyReset("ColorOff"); }
		/// <summary>
		/// The colour of the lamp while the switch is off.
		/// </summary>
		[Description("The colour of the lamp while the switch is off.")]
		public Color ColorOff
		{
			get { return m_ColorOff; }
			set
			{
				PropertyUpdateDefault("ColorOff", value);
				if (m_ColorOff != value)
				{
					m_ColorOff = value;
					DoPropertyChange(this, "ColorOff");
				}
			}
		}

		private bool ShouldSerializeSize() { return PropertyShouldSerialize("Size"); }
		private void ResetSize() { PropertyReset("Size"); }
		/// <summary>
		/// The radius of the lamp in pixels.
		/// </summary>
		[Description("The radius of the lamp in pixels.")]
		public int Size
		{
			get { return m_Size; }
			set
			{
				PropertyUpdateDefault("Size", value);
				if (m_Size != value)
				{
					m_Size = value;
					DoPropertyChange(this, "Size");
				}
			}
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The gap in pixels between the lamp and the rim.
		/// </summary>
		[Description("The gap in pixels between the lamp and the rim.")]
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

		private bool ShouldSerializeOffsetAngle() { return PropertyShouldSerialize("OffsetAngle"); }
		private void ResetOffsetAngle() { PropertyReset("OffsetAngle"); }
		/// <summary>
		/// The degrees the pointer stands before the start of the scale while the switch is off.
		/// </summary>
		[Description("The degrees the pointer stands before the start of the scale while the switch is off.")]
		public double OffsetAngle
		{
			get { return m_OffsetAngle; }
			set
			{
				PropertyUpdateDefault("OffsetAngle", value);
				if (m_OffsetAngle != value)
				{
					m_OffsetAngle = value;
					DoPropertyChange(this, "OffsetAngle");
				}
			}
		}

		/// <summary>
		/// Where the lamp was last drawn, in control coordinates; empty while it is not shown.
		/// </summary>
		[Browsable(false)]
		public Rectangle HitRectangle
		{
			get { return m_HitRectangle; }
		}
		#endregion

		#region Drawing
		/// <summary>
		/// Draws the lamp at the screen angle angle (Math2's: 0 along +x, clockwise) on a face of
		/// the given radius around center, and keeps where it is for HitRectangle.
		/// </summary>
		public void Draw(PaintArgs p, Point center, double angle, int radius)
		{
			if (!Enabled || m_Size <= 0)
			{
				m_HitRectangle = Rectangle.Empty;
				return;
			}
			GraphicsAPI g = p.Graphics;
			Point lamp = Math2.ToRotatedPoint(angle, radius - m_Margin - m_Size, center);
			m_HitRectangle = new Rectangle(lamp.X - m_Size, lamp.Y - m_Size, 2 * m_Size, 2 * m_Size);
			Color color = m_On ? ColorOn : ColorOff;
			g.FillEllipse(g.Brush(color), m_HitRectangle);
			g.DrawEllipse(g.Pen(iColors.Darken2(color)), m_HitRectangle);
		}
		#endregion
	}
}

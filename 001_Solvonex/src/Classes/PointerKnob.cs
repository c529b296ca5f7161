using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The pointer on a knob's face: a dot near the rim or a line from the centre.
	/// </summary>
	[DefaultProperty("Style"), Description("The pointer on a knob's face.")]
	public class PointerKnob : SubClassBase
	{
		#region Fields
		private int m_Margin;
		private int m_Size;
		private PointerStyleKnob m_Style;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PointerKnobEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Pointer";
		}
		#endregion

		#region Constructor
		public PointerKnob()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Color = Color.Red;
			Margin = 5;
			Size = 5;
			Style = PointerStyleKnob.DotSunken;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the pointer.
		/// </summary>
		[Description("The colour of the pointer.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The gap in pixels between the pointer and the rim.
		/// </summary>
		[Description("The gap in pixels between the pointer and the rim.")]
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

		private bool ShouldSerializeSize() { return PropertyShouldSerialize("Size"); }
		private void ResetSize() { PropertyReset("Size"); }
		/// <summary>
		/// The radius of a dot, or the width of a line, in pixels.
		/// </summary>
		[Description("The radius of a dot, or the width of a line, in pixels.")]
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

		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// The look of the pointer.
		/// </summary>
		[Description("The look of the pointer.")]
		public PointerStyleKnob Style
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
		#endregion

		#region Drawing
		/// <summary>
		/// Draws the pointer at the screen angle angle (Math2's: 0 along +x, clockwise) on a face of
		/// the given radius around center.
		/// </summary>
		public void Draw(PaintArgs p, Point center, double angle, int radius)
		{
			GraphicsAPI g = p.Graphics;
			if (m_Style == PointerStyleKnob.Line)
			{
				g.DrawLine(g.Pen(Color, Math.Max(1, m_Size)), center, Math2.ToRotatedPoint(angle, radius - m_Margin, center));
				return;
			}
			Point dot = Math2.ToRotatedPoint(angle, radius - m_Margin - m_Size, center);
			Rectangle r = new Rectangle(dot.X - m_Size, dot.Y - m_Size, 2 * m_Size, 2 * m_Size);
			if (m_Style == PointerStyleKnob.DotSunken && m_Size > 1)
			{
				// A hollow: dark on the top left, where the light does not reach, light on the bottom right.
				using (LinearGradientBrush brush = new LinearGradientBrush(Rectangle.Inflate(r, 1, 1), iColors.Darken2(Color), iColors.Lighten3(Color), 45f))
					g.Graphics.FillEllipse(brush, r);
				r.Inflate(-1, -1);
			}
			g.FillEllipse(g.Brush(Color), r);
		}
		#endregion
	}
}

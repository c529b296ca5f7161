using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The round body of a knob: a face of Color inside a shaded rim EdgeWidth wide.
	/// </summary>
	[DefaultProperty("Radius"), Description("The round body of a knob.")]
	public class KnobBody : SubClassBase
	{
		#region Fields
		private int m_Radius;
		private int m_EdgeWidth;
		private KnobBodyStyle m_Style;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.KnobBodyEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Body";
		}
		#endregion

		#region Constructor
		public KnobBody()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Radius = 33;
			EdgeWidth = 3;
			Style = KnobBodyStyle.Raised;
			Color = Color.Empty;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeRadius() { return PropertyShouldSerialize("Radius"); }
		private void ResetRadius() { PropertyReset("Radius"); }
		/// <summary>
		/// The outer radius of the body in pixels, rim included.
		/// </summary>
		[Description("The outer radius of the body in pixels, rim included.")]
		public int Radius
		{
			get { return m_Radius; }
			set
			{
				PropertyUpdateDefault("Radius", value);
				if (m_Radius != value)
				{
					m_Radius = value;
					DoPropertyChange(this, "Radius");
				}
			}
		}

		private bool ShouldSerializeEdgeWidth() { return PropertyShouldSerialize("EdgeWidth"); }
		private void ResetEdgeWidth() { PropertyReset("EdgeWidth"); }
		/// <summary>
		/// The width of the rim in pixels.
		/// </summary>
		[Description("The width of the rim in pixels.")]
		public int EdgeWidth
		{
			get { return m_EdgeWidth; }
			set
			{
				PropertyUpdateDefault("EdgeWidth", value);
				if (m_EdgeWidth != value)
				{
					m_EdgeWidth = value;
					DoPropertyChange(this, "EdgeWidth");
				}
			}
		}

		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// How the rim is shaded.
		/// </summary>
		[Description("How the rim is shaded.")]
		public KnobBodyStyle Style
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

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the body; Empty follows the control's colour.
		/// </summary>
		[Description("The colour of the body; Empty follows the control's colour.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		/// <summary>
		/// The radius of the face inside the rim.
		/// </summary>
		[Browsable(false)]
		public int RadiusEdge
		{
			get { return Math.Max(0, m_Radius - m_EdgeWidth); }
		}
		#endregion

		#region Drawing
		/// <summary>
		/// Draws the body around center. While the knob is held down a raised rim is lit as a
		/// sunken one and the other way round.
		/// </summary>
		public void Draw(PaintArgs p, Point center, bool down)
		{
			if (m_Radius <= 0) return;
			GraphicsAPI g = p.Graphics;
			Color color = Color;
			Rectangle outer = new Rectangle(center.X - m_Radius, center.Y - m_Radius, 2 * m_Radius, 2 * m_Radius);
			if (m_Style == KnobBodyStyle.Flat)
			{
				g.FillEllipse(g.Brush(iColors.Darken1(color)), outer);
			}
			else
			{
				bool litTopLeft = (m_Style == KnobBodyStyle.Raised) != down;
				Color light = iColors.Lighten3(color);
				Color dark = iColors.Darken2(color);
				using (LinearGradientBrush brush = new LinearGradientBrush(Rectangle.Inflate(outer, 1, 1), litTopLeft ? light : dark, litTopLeft ? dark : light, 45f))
					g.Graphics.FillEllipse(brush, outer);
			}
			int face = RadiusEdge;
			g.FillEllipse(g.Brush(color), new Rectangle(center.X - face, center.Y - face, 2 * face, 2 * face));
		}
		#endregion
	}
}

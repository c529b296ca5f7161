using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// A thick bezel: a ring of Thickness pixels just inside the edge of a circle, ellipse or
	/// square, shaded by Style as if lit from the top left.
	/// </summary>
	[DefaultProperty("Thickness")]
	[Description("Controls the bezel drawn around the control's face.")]
	public class BevelThick : SubClassBase, IBevelThick
	{
		#region Fields
		private int m_Thickness;
		private Color m_Color;
		private BevelStyle m_Style;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.BevelThickEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Bezel";
		}
		#endregion

		#region Constructor
		public BevelThick()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Thickness = 4;
			Color = Color.Empty;
			Style = BevelStyle.Standard;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeThickness() { return PropertyShouldSerialize("Thickness"); }
		private void ResetThickness() { PropertyReset("Thickness"); }
		/// <summary>
		/// The width of the ring in pixels.
		/// </summary>
		[Description("The width of the ring in pixels.")]
		public int Thickness
		{
			get { return m_Thickness; }
			set
			{
				PropertyUpdateDefault("Thickness", value);
				if (m_Thickness != value)
				{
					m_Thickness = value;
					DoPropertyChange(this, "Thickness");
				}
			}
		}

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour the ring is shaded from; Empty uses the background colour it is drawn on.
		/// </summary>
		[Description("The colour the ring is shaded from; Empty uses the background colour.")]
		public new Color Color
		{
			get { return m_Color; }
			set
			{
				PropertyUpdateDefault("Color", value);
				if (m_Color != value)
				{
					m_Color = value;
					DoPropertyChange(this, "Color");
				}
			}
		}

		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// The shading of the ring.
		/// </summary>
		[Description("The shading of the ring.")]
		public BevelStyle Style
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

		/// <summary>
		/// The pixels the ring takes from the edge inwards: Thickness, or 0 when that is negative.
		/// </summary>
		[Browsable(false)]
		public int ActualThickness
		{
			get { return m_Thickness > 0 ? m_Thickness : 0; }
		}
		#endregion

		#region Draw
		void IBevelThick.Draw(PaintArgs p, Rectangle r, ShapeBasic shape, Color backColor)
		{
			DrawRing(p, r, shape, Style, ActualThickness, Color.IsEmpty ? backColor : Color, 45f);
		}

		void IBevelThick.Draw(PaintArgs p, Rectangle r, ShapeBasic shape, BevelStyle style, int thickness, Color color)
		{
			DrawRing(p, r, shape, style, thickness, color, 45f);
		}

		/// <summary>
		/// Fills a ring of thickness pixels inside the edge of shape in r, shaded from color by
		/// style; the light comes from lightAngle degrees (45 is from the top left, 90 from the
		/// top). A Circle is the largest circle centred in r.
		/// </summary>
		internal static void DrawRing(PaintArgs p, Rectangle r, ShapeBasic shape, BevelStyle style, int thickness, Color color, float lightAngle)
		{
			if (thickness <= 0) return;
			if (shape == ShapeBasic.Circle)
			{
				int size = System.Math.Min(r.Width, r.Height);
				r = new Rectangle(r.Left + (r.Width - size) / 2, r.Top + (r.Height - size) / 2, size, size);
			}
			if (r.Width <= 0 || r.Height <= 0) return;

			Color light = iColors.Lighten2(color);
			Color dark = iColors.Darken2(color);

			switch (style)
			{
				case BevelStyle.Flat:
					FillBand(p, r, shape, 0, thickness, iColors.Darken1(color), iColors.Darken1(color), lightAngle, false);
					break;
				case BevelStyle.Down:
					FillBand(p, r, shape, 0, thickness, dark, light, lightAngle, false);
					break;
				case BevelStyle.Bump:
					int outer = (thickness + 1) / 2;
					FillBand(p, r, shape, 0, outer, light, dark, lightAngle, false);
					FillBand(p, r, shape, outer, thickness - outer, dark, light, lightAngle, false);
					break;
				case BevelStyle.WINDOWRAISEDINNER:
					FillBand(p, r, shape, 0, thickness, light, dark, lightAngle, true);
					break;
				default:
					FillBand(p, r, shape, 0, thickness, light, dark, lightAngle, false);
					break;
			}
		}

		/// <summary>
		/// Fills the band that starts inset pixels inside the edge of shape in r and is width
		/// pixels wide, with a gradient from lit (towards the light) to shaded; twoTone makes it a
		/// hard step at the middle.
		/// </summary>
		private static void FillBand(PaintArgs p, Rectangle r, ShapeBasic shape, int inset, int width, Color lit, Color shaded, float lightAngle, bool twoTone)
		{
			if (width <= 0) return;
			Rectangle outer = Rectangle.Inflate(r, -inset, -inset);
			if (outer.Width <= 0 || outer.Height <= 0) return;
			Rectangle inner = Rectangle.Inflate(outer, -width, -width);

			using (GraphicsPath path = new GraphicsPath(FillMode.Alternate))
			{
				AddShape(path, outer, shape);
				if (inner.Width > 0 && inner.Height > 0) AddShape(path, inner, shape);

				using (LinearGradientBrush brush = new LinearGradientBrush(outer, lit, shaded, lightAngle, true))
				{
					if (twoTone)
					{
						Blend blend = new Blend(4);
						blend.Factors = new float[] { 0f, 0f, 1f, 1f };
						blend.Positions = new float[] { 0f, 0.499f, 0.501f, 1f };
						brush.Blend = blend;
					}
					p.Graphics.FillPath(brush, path);
				}
			}
		}

		private static void AddShape(GraphicsPath path, Rectangle r, ShapeBasic shape)
		{
			if (shape == ShapeBasic.Square)
				path.AddRectangle(r);
			else
				path.AddEllipse(r);
		}
		#endregion
	}
}

using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The border of a control: its style, how thick the framed styles are, and the margin left
	/// between the border and the drawing inside it. Also lent to items that draw a frame of
	/// their own (IBorderControl).
	/// </summary>
	[DefaultProperty("Style"), Description("The border of the control.")]
	public class BorderControl : SubClassBase, IBorderControl
	{
		#region Fields
		private BorderStyleControl m_Style;
		private int m_ThicknessDesired;
		private int m_Margin;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.BorderControlEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Border";
		}
		#endregion

		#region Constructor
		public BorderControl()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Style = BorderStyleControl.None;
			ThicknessDesired = 2;
			Margin = 0;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// The look of the border.
		/// </summary>
		[Description("The look of the border."), RefreshProperties(RefreshProperties.All)]
		public BorderStyleControl Style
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

		private bool ShouldSerializeThicknessDesired() { return PropertyShouldSerialize("ThicknessDesired"); }
		private void ResetThicknessDesired() { PropertyReset("ThicknessDesired"); }
		/// <summary>
		/// The width in pixels of the Beveled and Rectangular_In frames; the other styles have a
		/// fixed width.
		/// </summary>
		[Description("The width in pixels of the Beveled and Rectangular_In frames."), RefreshProperties(RefreshProperties.All)]
		public int ThicknessDesired
		{
			get { return m_ThicknessDesired; }
			set
			{
				PropertyUpdateDefault("ThicknessDesired", value);
				if (m_ThicknessDesired != value)
				{
					m_ThicknessDesired = value;
					DoPropertyChange(this, "ThicknessDesired");
				}
			}
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// Pixels left free between the border and the drawing inside it.
		/// </summary>
		[Description("Pixels left free between the border and the drawing inside it."), RefreshProperties(RefreshProperties.All)]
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

		/// <summary>
		/// The width in pixels the border takes with its present style.
		/// </summary>
		internal int ActualThickness
		{
			get { return GetThickness(m_Style, m_ThicknessDesired); }
		}

		/// <summary>
		/// Border and margin together: how far the drawing area lies inside each edge.
		/// </summary>
		internal int TotalWidth
		{
			get { return ActualThickness + m_Margin; }
		}
		#endregion

		#region Drawing
		private static int GetThickness(BorderStyleControl style, int thicknessDesired)
		{
			switch (style)
			{
				case BorderStyleControl.None:
					return 0;
				case BorderStyleControl.Raised:
					return 2;
				case BorderStyleControl.Beveled:
				case BorderStyleControl.Rectangular_In:
					return thicknessDesired < 0 ? 0 : thicknessDesired;
				default:
					return 1;
			}
		}

		/// <summary>
		/// Draws the control's own border just inside r.
		/// </summary>
		internal void Draw(PaintArgs p, Rectangle r, Color backColor)
		{
			Draw(p, r, m_Style, ActualThickness, backColor);
		}

		void IBorderControl.Draw(PaintArgs p, Rectangle r, BorderStyleControl style, int thickness, Color backColor)
		{
			Draw(p, r, style, thickness, backColor);
		}

		/// <summary>
		/// Draws a border of the given style and width just inside r, shaded from backColor with
		/// the light falling from the top left.
		/// </summary>
		private void Draw(PaintArgs p, Rectangle r, BorderStyleControl style, int thickness, Color backColor)
		{
			if (thickness <= 0 || r.Width <= 0 || r.Height <= 0) return;
			Color lightLight = ControlPaint.LightLight(backColor);
			Color light = ControlPaint.Light(backColor);
			Color dark = ControlPaint.Dark(backColor);
			Color darkDark = ControlPaint.DarkDark(backColor);

			switch (style)
			{
				case BorderStyleControl.Flush:
					DrawRings(p, r, thickness, dark, dark);
					break;
				case BorderStyleControl.RaisedThin:
					DrawRings(p, r, thickness, lightLight, dark);
					break;
				case BorderStyleControl.RecessedThin:
					DrawRings(p, r, thickness, dark, lightLight);
					break;
				case BorderStyleControl.Raised:
					// An outer and an inner ring, as a raised 3D edge.
					DrawRings(p, r, 1, light, darkDark);
					r.Inflate(-1, -1);
					DrawRings(p, r, thickness - 1, lightLight, dark);
					break;
				case BorderStyleControl.Beveled:
					DrawBevel(p, r, thickness, lightLight, light, darkDark, dark);
					break;
				case BorderStyleControl.Rectangular_In:
					DrawBevel(p, r, thickness, dark, darkDark, light, lightLight);
					break;
			}
		}

		/// <summary>
		/// Draws count one-pixel rings inward from the edge of r: top and left in topLeft, bottom
		/// and right in bottomRight.
		/// </summary>
		private static void DrawRings(PaintArgs p, Rectangle r, int count, Color topLeft, Color bottomRight)
		{
			Pen penTopLeft = p.Graphics.Pen(topLeft);
			Pen penBottomRight = p.Graphics.Pen(bottomRight);
			for (int i = 0; i < count && r.Width > 0 && r.Height > 0; i++)
			{
				int right = r.Right - 1;
				int bottom = r.Bottom - 1;
				p.Graphics.DrawLine(penTopLeft, r.Left, r.Top, right, r.Top);
				p.Graphics.DrawLine(penTopLeft, r.Left, r.Top, r.Left, bottom);
				p.Graphics.DrawLine(penBottomRight, r.Left, bottom, right, bottom);
				p.Graphics.DrawLine(penBottomRight, right, r.Top, right, bottom);
				r.Inflate(-1, -1);
			}
		}

		/// <summary>
		/// Fills a frame of the given width inside r as four sloped sides meeting at the corners.
		/// </summary>
		private static void DrawBevel(PaintArgs p, Rectangle r, int thickness, Color top, Color left, Color bottom, Color right)
		{
			thickness = System.Math.Min(thickness, System.Math.Min(r.Width, r.Height) / 2);
			if (thickness <= 0) return;
			Point outerTopLeft = new Point(r.Left, r.Top);
			Point outerTopRight = new Point(r.Right, r.Top);
			Point outerBottomRight = new Point(r.Right, r.Bottom);
			Point outerBottomLeft = new Point(r.Left, r.Bottom);
			Point innerTopLeft = new Point(r.Left + thickness, r.Top + thickness);
			Point innerTopRight = new Point(r.Right - thickness, r.Top + thickness);
			Point innerBottomRight = new Point(r.Right - thickness, r.Bottom - thickness);
			Point innerBottomLeft = new Point(r.Left + thickness, r.Bottom - thickness);

			p.Graphics.FillPolygon(p.Graphics.Brush(top), new Point[] { outerTopLeft, outerTopRight, innerTopRight, innerTopLeft });
			p.Graphics.FillPolygon(p.Graphics.Brush(left), new Point[] { outerTopLeft, innerTopLeft, innerBottomLeft, outerBottomLeft });
			p.Graphics.FillPolygon(p.Graphics.Brush(bottom), new Point[] { outerBottomLeft, innerBottomLeft, innerBottomRight, outerBottomRight });
			p.Graphics.FillPolygon(p.Graphics.Brush(right), new Point[] { outerTopRight, outerBottomRight, innerBottomRight, innerTopRight });
		}
		#endregion
	}
}

using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Windows.Forms;

namespace Solvonex.Classes
{
	/// <summary>
	/// The drawing surface painting code works with: a wrapper around a Graphics object with
	/// shared brushes and pens and a few composite fills. Brushes and pens from Brush and Pen are
	/// kept in a cache that this class owns; callers use them and never dispose them.
	/// </summary>
	public class GraphicsAPI
	{
		#region Fields
		private Graphics m_Graphics;

		// The caches are shared by all instances, so the objects live across paints. When a cache
		// grows past MaxCached it is dropped; the dropped objects are not disposed (one may still
		// be in use) and are freed by their finalizers.
		private const int MaxCached = 1000;
		private static readonly object m_CacheLock = new object();
		private static Dictionary<int, SolidBrush> m_Brushes = new Dictionary<int, SolidBrush>();
		private static Dictionary<(int, int, DashStyle, float, float), Pen> m_Pens = new Dictionary<(int, int, DashStyle, float, float), Pen>();
		#endregion

		#region Constructor
		/// <summary>Wraps g.</summary>
		public GraphicsAPI(Graphics g)
		{
			m_Graphics = g;
		}
		#endregion

		#region Properties
		/// <summary>The wrapped Graphics object, for drawing this class does not cover.</summary>
		public Graphics Graphics { get { return m_Graphics; } }

		/// <summary>Smoothing of lines and curves.</summary>
		public SmoothingMode SmoothingMode
		{
			get { return m_Graphics.SmoothingMode; }
			set { m_Graphics.SmoothingMode = value; }
		}

		/// <summary>Rendering of text.</summary>
		public TextRenderingHint TextRenderingHint
		{
			get { return m_Graphics.TextRenderingHint; }
			set { m_Graphics.TextRenderingHint = value; }
		}
		#endregion

		#region Brushes and pens
		/// <summary>A solid brush of colour c from the shared cache.</summary>
		public Brush Brush(Color c)
		{
			int key = c.ToArgb();
			lock (m_CacheLock)
			{
				SolidBrush b;
				if (!m_Brushes.TryGetValue(key, out b))
				{
					if (m_Brushes.Count >= MaxCached) m_Brushes = new Dictionary<int, SolidBrush>();
					b = new SolidBrush(c);
					m_Brushes.Add(key, b);
				}
				return b;
			}
		}

		/// <summary>A solid pen of colour c, one pixel wide, from the shared cache.</summary>
		public Pen Pen(Color c)
		{
			return GetPen(c, 1, DashStyle.Solid, 0, 0);
		}

		/// <summary>A solid pen of colour c and the given width from the shared cache.</summary>
		public Pen Pen(Color c, int width)
		{
			return GetPen(c, width, DashStyle.Solid, 0, 0);
		}

		/// <summary>
		/// A pen of colour c, one pixel wide, with the given dash style, from the shared cache.
		/// With DashStyle.Custom the line is dash pixels drawn, then space pixels left out.
		/// </summary>
		public Pen Pen(Color c, DashStyle style, float dash, float space)
		{
			return GetPen(c, 1, style, dash, space);
		}

		private Pen GetPen(Color c, int width, DashStyle style, float dash, float space)
		{
			var key = (c.ToArgb(), width, style, dash, space);
			lock (m_CacheLock)
			{
				Pen pen;
				if (!m_Pens.TryGetValue(key, out pen))
				{
					if (m_Pens.Count >= MaxCached) m_Pens = new Dictionary<(int, int, DashStyle, float, float), Pen>();
					pen = new Pen(c, width);
					if (style == DashStyle.Custom)
						pen.DashPattern = new float[] { dash, space };
					else
						pen.DashStyle = style;
					m_Pens.Add(key, pen);
				}
				return pen;
			}
		}
		#endregion

		#region Text
		/// <summary>The size of text in font, with the default layout's padding, rounded up.</summary>
		public Size MeasureString(string text, Font font)
		{
			return MeasureString(text, font, false);
		}

		/// <summary>
		/// The size of text in font, rounded up: tight when typographic, else with the default
		/// layout's padding.
		/// </summary>
		public Size MeasureString(string text, Font font, bool typographic)
		{
			StringFormat format = typographic ? StringFormat.GenericTypographic : StringFormat.GenericDefault;
			return Size.Ceiling(m_Graphics.MeasureString(text, font, PointF.Empty, format));
		}

		/// <summary>The size of one character cell ("0") in font: one line high.</summary>
		public Size MeasureString(Font font)
		{
			return MeasureString("0", font, false);
		}

		/// <summary>Draws text with its top-left corner at x, y.</summary>
		public void DrawString(string s, Font font, Brush brush, int x, int y)
		{
			m_Graphics.DrawString(s, font, brush, x, y);
		}

		/// <summary>Draws text inside r, laid out by format.</summary>
		public void DrawString(string s, Font font, Brush brush, Rectangle r, DrawStringFormat format)
		{
			using (StringFormat f = format.ToStringFormat())
				m_Graphics.DrawString(s, font, brush, r, f);
		}

		/// <summary>Draws text at point, aligned to it by format (Center centres the text on it).</summary>
		public void DrawString(string s, Font font, Brush brush, Point point, DrawStringFormat format)
		{
			using (StringFormat f = format.ToStringFormat())
				m_Graphics.DrawString(s, font, brush, point, f);
		}
		#endregion

		#region Lines and shapes
		/// <summary>Draws a line from p1 to p2.</summary>
		public void DrawLine(Pen pen, Point p1, Point p2)
		{
			m_Graphics.DrawLine(pen, p1, p2);
		}

		/// <summary>Draws a line from x1, y1 to x2, y2.</summary>
		public void DrawLine(Pen pen, int x1, int y1, int x2, int y2)
		{
			m_Graphics.DrawLine(pen, x1, y1, x2, y2);
		}

		/// <summary>Draws the outline of r.</summary>
		public void DrawRectangle(Pen pen, Rectangle r)
		{
			m_Graphics.DrawRectangle(pen, r);
		}

		/// <summary>Draws the ellipse that fits r.</summary>
		public void DrawEllipse(Pen pen, Rectangle r)
		{
			m_Graphics.DrawEllipse(pen, r);
		}

		/// <summary>Fills r.</summary>
		public void FillRectangle(Brush brush, Rectangle r)
		{
			m_Graphics.FillRectangle(brush, r);
		}

		/// <summary>Fills the ellipse that fits r.</summary>
		public void FillEllipse(Brush brush, Rectangle r)
		{
			m_Graphics.FillEllipse(brush, r);
		}

		/// <summary>Fills a pie of the ellipse in r, from startAngle over sweepAngle degrees clockwise.</summary>
		public void FillPie(Brush brush, Rectangle r, float startAngle, float sweepAngle)
		{
			m_Graphics.FillPie(brush, r, startAngle, sweepAngle);
		}

		/// <summary>Fills the polygon through points.</summary>
		public void FillPolygon(Brush brush, Point[] points)
		{
			m_Graphics.FillPolygon(brush, points);
		}

		/// <summary>Fills path.</summary>
		public void FillPath(Brush brush, GraphicsPath path)
		{
			m_Graphics.FillPath(brush, path);
		}

		/// <summary>
		/// Draws the focus frame of a control whose background is backColor (a dotted line that
		/// shows on that background).
		/// </summary>
		public void DrawFocusRectangle(Rectangle r, Color backColor)
		{
			ControlPaint.DrawFocusRectangle(m_Graphics, r, SystemColors.ControlText, backColor);
		}
		#endregion

		#region 3D fills
		/// <summary>
		/// Fills r with a linear gradient from c1 to c2. vertical: the colour changes from top to
		/// bottom, else from left to right. centered: c1 lies in the middle and c2 at both ends,
		/// which gives a raised, rounded look. reversed: c1 and c2 change places.
		/// </summary>
		public void DrawGradientRect(Color c1, Color c2, Rectangle r, bool vertical, bool centered, bool reversed)
		{
			if (r.Width <= 0 || r.Height <= 0) return;
			Color start = reversed ? c2 : c1;
			Color end = reversed ? c1 : c2;
			float angle = vertical ? 90f : 0f;

			LinearGradientBrush brush;
			if (centered)
			{
				// The triangular blend puts the end colour at the focus and the start colour at
				// both ends.
				brush = new LinearGradientBrush(r, end, start, angle);
				brush.SetBlendTriangularShape(0.5f);
			}
			else
			{
				brush = new LinearGradientBrush(r, start, end, angle);
			}
			using (brush)
			{
				// Flipping keeps the far edge pixel from wrapping around to the start colour.
				brush.WrapMode = WrapMode.TileFlipXY;
				m_Graphics.FillRectangle(brush, r);
			}
		}

		/// <summary>
		/// Fills r as a raised surface lit from the top left: light in the top-left corner
		/// shading to dark in the bottom-right corner. down: lit from the bottom right instead,
		/// so the surface looks sunken.
		/// </summary>
		public void FillSurface3D(Rectangle r, Color light, Color dark, bool down)
		{
			if (r.Width <= 0 || r.Height <= 0) return;
			using (LinearGradientBrush brush = new LinearGradientBrush(r, down ? dark : light, down ? light : dark, LinearGradientMode.ForwardDiagonal))
			{
				brush.WrapMode = WrapMode.TileFlipXY;
				m_Graphics.FillRectangle(brush, r);
			}
		}

		/// <summary>
		/// Fills path so that it looks like a round tube lying in r: the colour runs across the
		/// tube (left to right for a Vertical tube, top to bottom for a Horizontal one) from dark
		/// at one side to light at highlight (0 to 1, the fraction of the way across) and back to
		/// dark at the other side. Only the inside of path is painted. outline: the edge of path
		/// is then drawn in the dark colour.
		/// </summary>
		public void FillTube3D(Rectangle r, GraphicsPath path, Color dark, Color light, Orientation orientation, float highlight, bool outline)
		{
			if (r.Width <= 0 || r.Height <= 0) return;
			float angle = (orientation == Orientation.Vertical) ? 0f : 90f;
			using (LinearGradientBrush brush = new LinearGradientBrush(r, dark, light, angle))
			{
				brush.SetBlendTriangularShape(highlight);
				brush.WrapMode = WrapMode.TileFlipXY;
				m_Graphics.FillPath(brush, path);
			}
			if (outline) m_Graphics.DrawPath(Pen(dark), path);
		}
		#endregion

		#region Images
		/// <summary>Draws bitmap stretched into r, see DrawImageTransparent.</summary>
		public void DrawBitmapTransparent(Bitmap bitmap, Rectangle r)
		{
			DrawImageTransparent(bitmap, r);
		}

		/// <summary>
		/// Draws image stretched into r with the colour of its bottom-left pixel left out
		/// (transparent). An image that is not a bitmap is drawn as it is.
		/// </summary>
		public void DrawImageTransparent(Image image, Rectangle r)
		{
			Bitmap bitmap = image as Bitmap;
			if (bitmap == null || bitmap.Width == 0 || bitmap.Height == 0)
			{
				m_Graphics.DrawImage(image, r);
				return;
			}
			Color key = bitmap.GetPixel(0, bitmap.Height - 1);
			using (ImageAttributes attributes = new ImageAttributes())
			{
				attributes.SetColorKey(key, key);
				m_Graphics.DrawImage(bitmap, r, 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, attributes);
			}
		}
		#endregion

		#region Clip and transform
		/// <summary>Limits drawing to r (replacing any earlier clip).</summary>
		public void SetClip(Rectangle r)
		{
			m_Graphics.SetClip(r);
		}

		/// <summary>Removes the clip.</summary>
		public void ResetClip()
		{
			m_Graphics.ResetClip();
		}

		/// <summary>Rotates what is drawn next by angle degrees clockwise about the origin.</summary>
		public void RotateTransform(float angle)
		{
			m_Graphics.RotateTransform(angle);
		}

		/// <summary>Moves what is drawn next by dx, dy.</summary>
		public void TranslateTransform(float dx, float dy)
		{
			m_Graphics.TranslateTransform(dx, dy);
		}
		#endregion
	}
}

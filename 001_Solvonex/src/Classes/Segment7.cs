using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The characters of a seven-segment display. A digit cell is five segment widths wide; its
	/// seven segments (top, upper right, lower right, bottom, lower left, upper left, middle) are
	/// drawn lit in Color or unlit in ColorOff. Colon, semicolon and period take a cell one segment
	/// wide. One segment width is kept free above and below the segments.
	/// </summary>
	[Description("The characters of a seven-segment display.")]
	public class Segment7 : SubClassBase, ISegment7
	{
		#region Fields
		private int m_Size;
		private Color m_ColorOff;

		// The segments lit for Blank, Digit0 to Digit9 and Dash, one bit each: top 1, upper
		// right 2, lower right 4, bottom 8, lower left 16, upper left 32, middle 64.
		private static readonly int[] SegmentMasks = { 0x00, 0x3F, 0x06, 0x5B, 0x4F, 0x66, 0x6D, 0x7D, 0x07, 0x7F, 0x6F, 0x40 };
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.Segment7EditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Segment";
		}
		#endregion

		#region Constructor
		public Segment7()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Size = 3;
			Color = Color.Red;
			ColorOff = iColors.ToOffColor(Color.Red);
		}
		#endregion

		#region Properties
		private bool ShouldSerializeSize() { return PropertyShouldSerialize("Size"); }
		private void ResetSize() { PropertyReset("Size"); }
		/// <summary>
		/// The width of a segment in pixels, from which the size of a character follows (a digit
		/// is 5 wide and 10 high); the display sizes itself to it when AutoSize is on.
		/// </summary>
		[Description("The width of a segment in pixels; a digit is 5 of them wide and 10 high.")]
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

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of lit segments.
		/// </summary>
		[Description("The colour of lit segments.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeColorOff() { return PropertyShouldSerialize("ColorOff"); }
		private void ResetColorOff() { PropertyReset("ColorOff"); }
		/// <summary>
		/// The colour of unlit segments.
		/// </summary>
		[Description("The colour of unlit segments.")]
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
		#endregion

		#region Methods
		/// <summary>
		/// The character that shows c: a digit, '-', ':', ';' or '.'; anything else is Blank.
		/// </summary>
		public Segment7Character ConvertChar(char c)
		{
			if (c >= '0' && c <= '9') return Segment7Character.Digit0 + (c - '0');
			switch (c)
			{
				case '-': return Segment7Character.Dash;
				case ':': return Segment7Character.Colon;
				case ';': return Segment7Character.Semicolon;
				case '.': return Segment7Character.Period;
				default: return Segment7Character.Blank;
			}
		}

		/// <summary>
		/// The segments lit for c (bits as in SegmentMasks); 0 for the narrow characters.
		/// </summary>
		internal static int GetSegments(Segment7Character c)
		{
			int index = (int)c;
			return index < SegmentMasks.Length ? SegmentMasks[index] : 0;
		}

		private static bool IsNarrow(Segment7Character c)
		{
			return c == Segment7Character.Colon || c == Segment7Character.Semicolon || c == Segment7Character.Period;
		}

		/// <summary>
		/// A segment from (x1, y1) to (x2, y2) along one axis, t wide, with pointed ends.
		/// </summary>
		private static Point[] GetSegmentPoints(int x1, int y1, int x2, int y2, int t)
		{
			int h = t / 2;
			if (y1 == y2)
				return new Point[] { new Point(x1 + 1, y1), new Point(x1 + 1 + h, y1 - h), new Point(x2 - 1 - h, y1 - h), new Point(x2 - 1, y1), new Point(x2 - 1 - h, y1 + h), new Point(x1 + 1 + h, y1 + h) };
			return new Point[] { new Point(x1, y1 + 1), new Point(x1 + h, y1 + 1 + h), new Point(x1 + h, y2 - 1 - h), new Point(x1, y2 - 1), new Point(x1 - h, y2 - 1 - h), new Point(x1 - h, y1 + 1 + h) };
		}
		#endregion

		#region ISegment7
		Size ISegment7.GetRequiredSize(Segment7Character c)
		{
			return new Size(IsNarrow(c) ? Size : 5 * Size, 10 * Size);
		}

		/// <summary>
		/// Draws c to fill r. A digit's segment width is a fifth of r's width; a narrow character's
		/// is r's width.
		/// </summary>
		void ISegment7.Draw(PaintArgs p, iRectangle r, Segment7Character c)
		{
			bool narrow = IsNarrow(c);
			int t = System.Math.Max(1, narrow ? r.Width : r.Width / 5);
			// The centre lines of the segments.
			int left = r.Left + t / 2;
			int right = r.Right - 1 - t / 2;
			int top = r.Top + t + t / 2;
			int bottom = r.Bottom - 1 - t - t / 2;
			int middle = (top + bottom) / 2;

			if (narrow)
			{
				Brush brush = p.Graphics.Brush(Color);
				int upper = (top + middle) / 2;
				int lower = (middle + bottom) / 2;
				if (c == Segment7Character.Period)
				{
					p.Graphics.FillRectangle(brush, new Rectangle(r.Left, bottom - t / 2, t, t));
					return;
				}
				p.Graphics.FillRectangle(brush, new Rectangle(r.Left, upper - t / 2, t, t));
				p.Graphics.FillRectangle(brush, new Rectangle(r.Left, lower - t / 2, t, t));
				if (c == Segment7Character.Semicolon)
				{
					// The tail of the lower dot, down and to the left.
					p.Graphics.FillPolygon(brush, new Point[] { new Point(r.Left, lower + t - t / 2), new Point(r.Left + t, lower + t - t / 2), new Point(r.Left, lower + 2 * t) });
				}
				return;
			}

			int lit = GetSegments(c);
			Point[][] segments =
			{
				GetSegmentPoints(left, top, right, top, t),
				GetSegmentPoints(right, top, right, middle, t),
				GetSegmentPoints(right, middle, right, bottom, t),
				GetSegmentPoints(left, bottom, right, bottom, t),
				GetSegmentPoints(left, middle, left, bottom, t),
				GetSegmentPoints(left, top, left, middle, t),
				GetSegmentPoints(left, middle, right, middle, t)
			};
			for (int i = 0; i < segments.Length; i++)
			{
				Color color = (lit & (1 << i)) != 0 ? Color : ColorOff;
				p.Graphics.FillPolygon(p.Graphics.Brush(color), segments[i]);
			}
		}
		#endregion
	}
}

using System;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Splits an upright rectangle at the pixel of a value into the part filled up to the value
	/// and the part left empty, using the pixel mapping of a linear scale range. The fill grows
	/// from the end where Min lies (the bottom, or the top when the range is reversed).
	/// </summary>
	public class ScaleDrawFill
	{
		#region Fields
		private ScaleRangeLinear m_Range;
		private Rectangle m_Rectangle;
		#endregion

		#region Properties
		/// <summary>
		/// The range whose bounds and values place the split.
		/// </summary>
		public ScaleRangeLinear Range
		{
			get { return m_Range; }
			set { m_Range = value; }
		}

		/// <summary>
		/// The rectangle to split.
		/// </summary>
		public Rectangle Rectangle
		{
			get { return m_Rectangle; }
			set { m_Rectangle = value; }
		}
		#endregion

		#region Methods
		/// <summary>
		/// Moves the pixels of the range's Min and Max inward by pixels each, so the scale covers
		/// less than the whole rectangle.
		/// </summary>
		public void OffsetEnds(int pixels)
		{
			m_Range.OffsetBounds(pixels);
		}

		/// <summary>
		/// The part of Rectangle from the Min end up to the pixel of value (held between Min and
		/// Max).
		/// </summary>
		public Rectangle GetFillRectangle(double value)
		{
			int pixel = SplitPixel(value);
			if (MinAtBottom)
				return Rectangle.FromLTRB(m_Rectangle.Left, pixel, m_Rectangle.Right, m_Rectangle.Bottom);
			return Rectangle.FromLTRB(m_Rectangle.Left, m_Rectangle.Top, m_Rectangle.Right, pixel);
		}

		/// <summary>
		/// The rest of Rectangle: from the pixel of value to the Max end.
		/// </summary>
		public Rectangle GetNonFillRectangle(double value)
		{
			int pixel = SplitPixel(value);
			if (MinAtBottom)
				return Rectangle.FromLTRB(m_Rectangle.Left, m_Rectangle.Top, m_Rectangle.Right, pixel);
			return Rectangle.FromLTRB(m_Rectangle.Left, pixel, m_Rectangle.Right, m_Rectangle.Bottom);
		}

		private bool MinAtBottom
		{
			get { return m_Range.ValueToPixels(m_Range.Min, true) >= m_Range.ValueToPixels(m_Range.Max, true); }
		}

		private int SplitPixel(double value)
		{
			value = Math.Max(m_Range.Min, Math.Min(m_Range.Max, value));
			int pixel = m_Range.ValueToPixels(value, true);
			return Math.Max(m_Rectangle.Top, Math.Min(m_Rectangle.Bottom, pixel));
		}
		#endregion
	}
}

using System;
using System.Drawing;

using Solvonex.Classes;

namespace Solvonex.Instrumentation.Professional
{
	public partial class SwitchQuad
	{
		#region CalculatePaint
		/// <summary>
		/// Lays the switch out in the largest square of r, cut into three by three cells: the
		/// centre cell is m_CenterRect, and in each edge cell an arrow points outwards, its base
		/// along the side of the centre cell and its tip at the outer edge, a small gap from both.
		/// The points of each arrow are stored in the order DoPaint shades their edges in.
		/// </summary>
		protected void CalculatePaint(PaintArgs p, Rectangle r)
		{
			int cell = Math.Min(r.Width, r.Height) / 3;
			int gap = Math.Max(1, cell / 10);
			int x0 = r.Left + (r.Width - 3 * cell) / 2;
			int y0 = r.Top + (r.Height - 3 * cell) / 2;
			int x1 = x0 + cell;
			int x2 = x0 + 2 * cell;
			int x3 = x0 + 3 * cell;
			int y1 = y0 + cell;
			int y2 = y0 + 2 * cell;
			int y3 = y0 + 3 * cell;
			int cx = x0 + (3 * cell) / 2;
			int cy = y0 + (3 * cell) / 2;

			m_CenterRect = Rectangle.FromLTRB(x1, y1, x2, y2);

			// Top: base left, tip, base right.
			m_PointArrayTop[0] = new Point(x1, y1 - gap);
			m_PointArrayTop[1] = new Point(cx, y0 + gap);
			m_PointArrayTop[2] = new Point(x2, y1 - gap);

			// Right: tip, base top, base bottom.
			m_PointArrayRight[0] = new Point(x3 - gap, cy);
			m_PointArrayRight[1] = new Point(x2 + gap, y1);
			m_PointArrayRight[2] = new Point(x2 + gap, y2);

			// Bottom: tip, base right, base left.
			m_PointArrayBottom[0] = new Point(cx, y3 - gap);
			m_PointArrayBottom[1] = new Point(x2, y2 + gap);
			m_PointArrayBottom[2] = new Point(x1, y2 + gap);

			// Left: base top, base bottom, tip.
			m_PointArrayLeft[0] = new Point(x1 - gap, y1);
			m_PointArrayLeft[1] = new Point(x1 - gap, y2);
			m_PointArrayLeft[2] = new Point(x0 + gap, cy);
		}
		#endregion
	}
}

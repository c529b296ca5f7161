using System.Drawing;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Corner points of simple shapes fitted to a rectangle. Right and Bottom of the rectangle are
	/// used as the far edges, so two shapes in adjoining rectangles meet.
	/// </summary>
	public static class Shapes
	{
		/// <summary>
		/// A triangle filling r and pointing in direction: the base lies on the opposite side of r
		/// and the tip at the middle of the side it points to. The points run clockwise on screen
		/// from the top-most one (the left-most of two at the same height), so callers can shade
		/// each edge by the way it faces. For Right the points are top-left, tip, bottom-left; for
		/// Left top-right, bottom-right, tip; for Down top-left, top-right, tip; for Up tip,
		/// bottom-right, bottom-left.
		/// </summary>
		public static Point[] GetTrianglePoints(Rectangle r, Direction direction)
		{
			int cx = r.Left + r.Width / 2;
			int cy = r.Top + r.Height / 2;

			switch (direction)
			{
				case Direction.Left:
					return new Point[] { new Point(r.Right, r.Top), new Point(r.Right, r.Bottom), new Point(r.Left, cy) };
				case Direction.Up:
					return new Point[] { new Point(cx, r.Top), new Point(r.Right, r.Bottom), new Point(r.Left, r.Bottom) };
				case Direction.Down:
					return new Point[] { new Point(r.Left, r.Top), new Point(r.Right, r.Top), new Point(cx, r.Bottom) };
				default:
					return new Point[] { new Point(r.Left, r.Top), new Point(r.Right, cy), new Point(r.Left, r.Bottom) };
			}
		}

		/// <summary>
		/// A diamond touching the middle of each side of r, clockwise from the top. It looks the
		/// same in every direction, so direction does not change it.
		/// </summary>
		public static Point[] GetDiamondPoints(Rectangle r, Direction direction)
		{
			int cx = r.Left + r.Width / 2;
			int cy = r.Top + r.Height / 2;
			return new Point[] { new Point(cx, r.Top), new Point(r.Right, cy), new Point(cx, r.Bottom), new Point(r.Left, cy) };
		}
	}
}

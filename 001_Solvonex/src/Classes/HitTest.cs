using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Hit tests of points against shapes.
	/// </summary>
	public static class HitTest
	{
		/// <summary>
		/// True when point lies inside the polygon or on its edge. The polygon is closed from the
		/// last point back to the first; an empty or null polygon contains nothing.
		/// </summary>
		public static bool Contains(Point point, Point[] polygon)
		{
			if (polygon == null || polygon.Length == 0) return false;

			bool inside = false;
			for (int i = 0, j = polygon.Length - 1; i < polygon.Length; j = i++)
			{
				Point a = polygon[i];
				Point b = polygon[j];

				if (OnSegment(point, a, b)) return true;

				// Even-odd rule: count the edges crossed by a ray from the point towards +x.
				if ((a.Y > point.Y) != (b.Y > point.Y))
				{
					double x = a.X + (double)(point.Y - a.Y) * (b.X - a.X) / (b.Y - a.Y);
					if (point.X < x) inside = !inside;
				}
			}
			return inside;
		}

		private static bool OnSegment(Point p, Point a, Point b)
		{
			long cross = (long)(b.X - a.X) * (p.Y - a.Y) - (long)(b.Y - a.Y) * (p.X - a.X);
			if (cross != 0) return false;
			return p.X >= System.Math.Min(a.X, b.X) && p.X <= System.Math.Max(a.X, b.X)
				&& p.Y >= System.Math.Min(a.Y, b.Y) && p.Y <= System.Math.Max(a.Y, b.Y);
		}
	}
}

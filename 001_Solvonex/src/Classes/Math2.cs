using System;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Small math helpers for painting. Angles are in degrees, 0 along +x and growing clockwise on
	/// screen (y grows downwards), so 90 points down and 270 points up.
	/// </summary>
	public static class Math2
	{
		#region Angles
		/// <summary>Converts degrees to radians.</summary>
		public static double Radians(double degrees)
		{
			return degrees * Math.PI / 180.0;
		}

		/// <summary>Brings an angle into the range 0 (included) to 360 (excluded).</summary>
		public static double AngleNormalized(double angle)
		{
			double a = angle % 360.0;
			if (a < 0) a += 360.0;
			return a;
		}

		/// <summary>
		/// The point at the given angle and distance from center, rounded to whole pixels.
		/// </summary>
		public static Point ToRotatedPoint(double angle, double radius, Point center)
		{
			double r = Radians(angle);
			return new Point(
				center.X + (int)Math.Round(radius * Math.Cos(r)),
				center.Y + (int)Math.Round(radius * Math.Sin(r)));
		}

		/// <summary>
		/// The angle (0 to 360) of the point (x, y) seen from center; the inverse of
		/// ToRotatedPoint. The center itself gives 0.
		/// </summary>
		public static double PointToAngle(Point center, int x, int y)
		{
			double a = Math.Atan2(y - center.Y, x - center.X) * 180.0 / Math.PI;
			return AngleNormalized(a);
		}
		#endregion

		#region Numbers
		/// <summary>The length of the hypotenuse of a right triangle with sides a and b.</summary>
		public static double Hypotenuse(double a, double b)
		{
			return Math.Sqrt(a * a + b * b);
		}

		/// <summary>Swaps two values.</summary>
		public static void Switch(ref int a, ref int b)
		{
			int t = a;
			a = b;
			b = t;
		}
		#endregion

		#region Grid
		/// <summary>Row of the item at index in a grid filled row by row with colCount columns.</summary>
		public static int Row(int index, int colCount)
		{
			return index / colCount;
		}

		/// <summary>Column of the item at index in a grid filled row by row with colCount columns.</summary>
		public static int Col(int index, int colCount)
		{
			return index % colCount;
		}
		#endregion
	}
}

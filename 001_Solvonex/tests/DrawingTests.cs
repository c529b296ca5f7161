/*
 * Checks the Math2, iRectangle, HitTest and Shapes rules with small worked points around a fixed
 * centre of (100, 100). Each test calls a static helper and compares exact points or rectangles,
 * or angles to a given precision.
 */
using System.Drawing;
using Solvonex.Classes;
using Solvonex.Types;
using Xunit;

namespace Solvonex.Tests
{
	/// <summary>
	/// The drawing-kit rules that painting and hit-testing code rests on.
	/// </summary>
	public class DrawingTests
	{
		private static readonly Point Center = new Point(100, 100);

		[Fact]
		public void ToRotatedPoint_ZeroIsPlusXClockwise_PointToAngleInvertsIt()
		{
			Assert.Equal(new Point(150, 100), Math2.ToRotatedPoint(0, 50, Center));
			// Clockwise on screen: 90 points down.
			Assert.Equal(new Point(100, 150), Math2.ToRotatedPoint(90, 50, Center));
			// 135 lies below the centre; above it (300) Atan2 gives a negative angle, normalized.
			foreach (double angle in new double[] { 135, 300 })
			{
				Point p = Math2.ToRotatedPoint(angle, 100, Center);
				// The precision 0 rounds both angles to whole degrees, which allows for the
				// rotated point having been rounded to whole pixels.
				Assert.Equal(angle, Math2.PointToAngle(Center, p.X, p.Y), 0);
			}
		}

		[Fact]
		public void RowAndCol_FillRowByRow()
		{
			// With 4 columns, index 9 is row 2, column 1.
			Assert.Equal(2, Math2.Row(9, 4));
			// Row is the integer quotient and column the remainder: 9 / 4 = 2 and 9 % 4 = 1.
			Assert.Equal(1, Math2.Col(9, 4));
		}

		[Fact]
		public void AngleNormalized_IsZeroTo360()
		{
			Assert.Equal(270, Math2.AngleNormalized(-90), 6);
			Assert.Equal(10, Math2.AngleNormalized(370), 6);
		}

		[Fact]
		public void iRectangle_OffsetsMoveAndKeepSize()
		{
			iRectangle r = new iRectangle(new Rectangle(10, 20, 30, 40));
			r.OffsetX(5);
			r.OffsetY(-5);
			Assert.Equal(new Rectangle(15, 15, 30, 40), r.Rectangle);

			// Setting Left moves the rectangle; the width stays.
			r.Left = 0;
			Assert.Equal(30, r.Width);
			Assert.Equal(30, r.Right);
		}

		[Fact]
		public void iRectangle_FromLTRBAndPenRectangle()
		{
			// FromLTRB takes right and bottom edges, so the height is 100 - 72 = 28.
			// ToPenRectangle keeps the corner and makes the size one pixel smaller each way: 10 x
			// 20 becomes 9 x 19.
			Assert.Equal(new Rectangle(0, 72, 56, 28), iRectangle.FromLTRB(0, 72, 56, 100));
			Assert.Equal(new Rectangle(2, 3, 9, 19), iRectangle.ToPenRectangle(new Rectangle(2, 3, 10, 20)));
		}

		[Fact]
		public void HitTest_InsideOutsideAndEdge()
		{
			Point[] triangle = { new Point(0, 0), new Point(20, 10), new Point(0, 20) };
			Assert.True(HitTest.Contains(new Point(5, 10), triangle));
			// (18, 2) lies above the slanted edge from (0, 0) to (20, 10), which is at y = 9 where
			// x = 18. So the point is outside, though it lies within the bounding box.
			Assert.False(HitTest.Contains(new Point(18, 2), triangle));
			Assert.False(HitTest.Contains(new Point(-1, 10), triangle));
			// A point on an edge belongs to the polygon.
			Assert.True(HitTest.Contains(new Point(0, 7), triangle));
		}

		[Fact]
		public void Shapes_TrianglePointsTheWayAsked()
		{
			Rectangle r = new Rectangle(0, 0, 20, 10);
			Point[] right = Shapes.GetTrianglePoints(r, Direction.Right);
			Assert.Contains(new Point(20, 5), right);
			Assert.Equal(2, System.Array.FindAll(right, p => p.X == 0).Length);

			Point[] left = Shapes.GetTrianglePoints(r, Direction._Left);
			Assert.Contains(new Point(0, 5), left);
			Assert.Equal(2, System.Array.FindAll(left, p => p.X == 20).Length);

			Point[] down = Shapes.GetTrianglePoints(r, Direction._Down);
			Assert.Contains(new Point(10, 10), down);

			Assert.Equal(Shapes.GetTrianglePoints(r, Direction.Right), Shapes.GetTrianglePoints(r, Direction._Right));
		}
	}
}

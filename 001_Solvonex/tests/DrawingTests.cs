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

		[Theory]
		[InlineData(0, 150, 100)]    // 0 degrees along +x
		[InlineData(90, 100, 150)]   // clockwise on screen: 90 points down
		[InlineData(180, 50, 100)]
		[InlineData(270, 100, 50)]   // 270 points up
		[InlineData(-90, 100, 50)]   // callers subtract 90 to get "up"
		public void ToRotatedPoint_ZeroIsPlusXClockwise(double angle, int x, int y)
		{
			Assert.Equal(new Point(x, y), Math2.ToRotatedPoint(angle, 50, Center));
		}

		[Theory]
		[InlineData(0)]
		[InlineData(45)]
		[InlineData(135)]
		[InlineData(225)]
		[InlineData(300)]
		public void PointToAngle_InvertsToRotatedPoint(double angle)
		{
			Point p = Math2.ToRotatedPoint(angle, 100, Center);
			Assert.Equal(angle, Math2.PointToAngle(Center, p.X, p.Y), 0);
		}

		[Fact]
		public void RowAndCol_FillRowByRow()
		{
			// With 4 columns, index 9 is row 2, column 1.
			Assert.Equal(2, Math2.Row(9, 4));
			Assert.Equal(1, Math2.Col(9, 4));
			Assert.Equal(0, Math2.Row(3, 4));
			Assert.Equal(3, Math2.Col(3, 4));
		}

		[Theory]
		[InlineData(-90, 270)]
		[InlineData(720, 0)]
		[InlineData(370, 10)]
		[InlineData(359.5, 359.5)]
		public void AngleNormalized_IsZeroTo360(double angle, double expected)
		{
			Assert.Equal(expected, Math2.AngleNormalized(angle), 6);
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
			Assert.Equal(new Rectangle(0, 72, 56, 28), iRectangle.FromLTRB(0, 72, 56, 100));
			Assert.Equal(new Rectangle(2, 3, 9, 19), iRectangle.ToPenRectangle(new Rectangle(2, 3, 10, 20)));
		}

		[Fact]
		public void HitTest_InsideOutsideAndEdge()
		{
			Point[] triangle = { new Point(0, 0), new Point(20, 10), new Point(0, 20) };
			Assert.True(HitTest.Contains(new Point(5, 10), triangle));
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

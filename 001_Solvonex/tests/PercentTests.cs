/*
 * Tests how the percent bar and pie split their items into shares and draw a legend, how the
 * spectrum display draws bars and lowers peaks, how the SMPTE seven-segment clock renders its time
 * code, and how the object canvas maps units to pixels and lets items be dragged. Many tests build
 * a control with BehindCheck.Create, change a few properties, paint it to a bitmap with the shared
 * Paint helper and probe pixels with Same. ReadSegments turns a painted clock back into text so
 * the expected string can be compared whole, and Points walks the pixels of a rectangle for the
 * legend checks.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Interfaces;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;

namespace Solvonex.Tests
{
	/// <summary>
	/// PercentBar, PercentPie, SpectrumDisplay, SevenSegmentClockSmpte and ObjectCanvas: what they
	/// draw, the canvas's dragging, and the rules under them.
	/// </summary>
	public class PercentTests
	{
		#region Helpers
		/// <summary>
		/// Wraps g in PaintArgs over a fixed 200 by 200 rectangle with an empty colour; the legend
		/// and scale tests use it to measure and draw without a painted control.
		/// </summary>
		private static PaintArgs Measure(Graphics g)
		{
			return new PaintArgs(g, new Rectangle(0, 0, 200, 200), Color.Empty);
		}
		#endregion

		#region PercentBar and PercentPie
		[Fact]
		public void PercentBarStacksTheSharesWithTheLegendBeside()
		{
			// The test sets no item values, so it relies on the bar's default items being red,
			// blue and lime at 50, 30 and 20; removing border and margin lets the bar start at row
			// 0.
			PercentBar bar = BehindCheck.Create<PercentBar>();
			bar.Border.Style = BorderStyleControl.None;
			bar.Border.Margin = 0;
			bar.DrawStyle = PercentDisplayDrawStyle.Flat;
			using (Bitmap bitmap = Paint(bar))
			{
				// The first red column on the top row is the bar's left edge.
				int left = Enumerable.Range(0, bitmap.Width).First(x => Same(bitmap.GetPixel(x, 0), Color.Red));
				// Sampling the bar's centre column keeps clear of its edges, so every counted row
				// lies inside one share.
				int middle = left + bar.BarWidth / 2;
				int red = 0, blue = 0, lime = 0;
				for (int y = 0; y < bitmap.Height; y++)
				{
					Color c = bitmap.GetPixel(middle, y);
					if (Same(c, Color.Red)) red++;
					if (Same(c, Color.Blue)) blue++;
					if (Same(c, Color.Lime)) lime++;
				}
				// 50, 30 and 20 of 100 of the 101 rows, each cut down to whole pixels.
				Assert.Equal(new[] { 50, 30, 20 }, new[] { red, blue, lime });

				// The legend, right of the bar: a mark in each item's colour and text beside it.
				Rectangle legend = Rectangle.FromLTRB(left + bar.BarWidth, 0, bitmap.Width, bitmap.Height);
				foreach (Color color in new[] { Color.Red, Color.Blue, Color.Lime })
					Assert.Contains(Points(legend), pt => Same(bitmap.GetPixel(pt.X, pt.Y), color));
				// A pixel with brightness under 0.3 stands for the dark text of an item title;
				// which glyph it belongs to isn't checked.
				Assert.Contains(Points(legend), pt => bitmap.GetPixel(pt.X, pt.Y).GetBrightness() < 0.3f);
			}
		}

		/// <summary>
		/// Yields every pixel of r, row by row and left to right, stopping before Right and Bottom.
		/// </summary>
		private static IEnumerable<Point> Points(Rectangle r)
		{
			for (int y = r.Top; y < r.Bottom; y++)
				for (int x = r.Left; x < r.Right; x++)
					yield return new Point(x, y);
		}

		[Fact]
		public void PercentPieDrawsEachShareAsItsSliceOfTheCircle()
		{
			PercentPie pie = BehindCheck.Create<PercentPie>();
			pie.Border.Style = BorderStyleControl.None;
			pie.Border.Margin = 0;
			pie.DrawStyle = PercentDisplayDrawStyle.Flat;
			// Values 20, 60 and 20 give sweeps of 72, 216 and 72 degrees, so the first slice's
			// middle lies at 36 degrees.
			pie.Items[0].Value = 20;
			pie.Items[1].Value = 60;
			pie.Items[2].Value = 20;
			using (Bitmap bitmap = Paint(pie))
			{
				// The pie is taken to fill a square as wide as the control is high at its left,
				// with its centre at (radius, radius).
				int radius = pie.Height / 2;
				double start = 0;
				foreach (PercentItem item in pie.Items)
				{
					double sweep = 360 * pie.Items.GetItemPercent(item);
					double middle = Math2.Radians(start + sweep / 2);
					// Each probe sits at 60% of the radius along the slice's bisector, well inside
					// the slice; angles grow clockwise on screen because y grows downward.
					int x = radius + (int)(Math.Cos(middle) * radius * 0.6);
					int y = radius + (int)(Math.Sin(middle) * radius * 0.6);
					Assert.True(Same(item.Color, bitmap.GetPixel(x, y)), item.Title + " at " + x + "," + y);
					start += sweep;
				}
				// Right of the pie, the legend.
				Assert.Contains(Points(Rectangle.FromLTRB(pie.Height, 0, pie.Width, pie.Height)), pt => Same(bitmap.GetPixel(pt.X, pt.Y), Color.Lime));
			}
		}

		[Fact]
		public void ShareIsTheValueOverTheTotal()
		{
			// Passing null to the collection shows that shares are computed without any owning
			// control.
			PercentItemCollection items = new PercentItemCollection(null);
			PercentItem a = new PercentItem("a", 1, Color.Red);
			PercentItem b = new PercentItem("b", 3, Color.Blue);
			items.Add(a);
			items.Add(b);
			// With a total of 4, a value of 1 is 0.25 and a value of 3 is 0.75.
			Assert.Equal(0.25, items.GetItemPercent(a));
			Assert.Equal(0.75, items.GetItemPercent(b));
			a.Value = 0;
			b.Value = 0;
			// When the total is zero the share comes out as 0, not NaN.
			Assert.Equal(0, items.GetItemPercent(a));
		}

		[Fact]
		public void LegendSizeFollowsRowsSpacingAndColumns()
		{
			PercentBar bar = BehindCheck.Create<PercentBar>();
			IPercentLegend legend = bar.Legend;
			using (Graphics g = bar.CreateGraphics())
			{
				PaintArgs p = Measure(g);
				// One character cell of the bar's font is the unit in which the legend's rows,
				// spacing and columns are measured.
				Size cell = p.Graphics.MeasureString(bar.Font);
				// If a cell were 13 pixels high, three rows would give 39 and two gaps of
				// Math.Round(6.5) = 6 each would add 12, for 51 in all.
				Size titles = legend.GetRequiredSize(p, bar.Items);
				// Three rows one cell high, with half a row between them.
				Assert.Equal(3 * cell.Height + 2 * (int)Math.Round(0.5 * cell.Height), titles.Height);

				// Showing the percent column widens the legend but leaves its height alone.
				bar.Legend.ColumnPercent.Visible = true;
				Size withPercent = legend.GetRequiredSize(p, bar.Items);
				// The column is at least WidthMin cells wide, after a Margin of cells.
				Assert.True(withPercent.Width >= titles.Width + (1 + 6) * cell.Width);
				Assert.Equal(titles.Height, withPercent.Height);

				// A hidden legend reports Size.Empty whatever items it has.
				bar.Legend.Visible = false;
				Assert.Equal(Size.Empty, legend.GetRequiredSize(p, bar.Items));
			}
		}
		#endregion

		#region SpectrumDisplay
		[Fact]
		public void SpectrumDisplayDrawsBarsAtTheirValuesAndPeaksFall()
		{
			SpectrumDisplay spectrum = BehindCheck.Create<SpectrumDisplay>();
			spectrum.Border.Style = BorderStyleControl.None;
			// The peak settings are fixed and Reset is called before any value is written, so the
			// peak starts from what this test sets.
			spectrum.Peaks.DecayEnabled = false;
			spectrum.Peaks.DecayInitialDelay = 0;
			spectrum.Reset();
			// Writing 80 and then 20 leaves the value at 20 while the peak holds the higher 80.
			spectrum[0].Value = 80;
			spectrum[0].Value = 20;
			Thread.Sleep(20);
			// Five ticks of the peak timer, each lowering the peak by a hundredth of the span.
			for (int i = 0; i < 5; i++) Call(spectrum, "TimerElapsed", null, null);
			// 80 minus five steps of 1, a hundredth of a 0 to 100 span, is 75.
			Assert.Equal(75, spectrum[0].Peak, 6);
			Assert.Equal(20, spectrum[0].Value);

			using (Bitmap bitmap = Paint(spectrum))
			{
				int height = bitmap.Height;
				// Starts from the first blue pixel on the bottom row, which is the first bar's
				// left edge, and steps 2 pixels in so the column lies inside that bar.
				int x = Enumerable.Range(0, bitmap.Width).First(i => Same(bitmap.GetPixel(i, height - 1), Color.DodgerBlue)) + 2;
				int barTop = Enumerable.Range(0, height).First(y => Same(bitmap.GetPixel(x, y), Color.DodgerBlue));
				int peak = Enumerable.Range(0, height).First(y => Same(bitmap.GetPixel(x, y), Color.White));
				// A value of 20 on 0 to 100 puts the bar's top 80% of the way down, and the peak
				// at 75 sits a quarter of the way down.
				Assert.InRange(barTop, height * 0.8 - 1, height * 0.8 + 1);
				Assert.InRange(peak, height * 0.25 - 1, height * 0.25 + 1);
				// The next bar is at 0: nothing drawn but its peak line on the bottom.
				Assert.False(Same(bitmap.GetPixel(x + spectrum.Bars.Width + spectrum.Bars.Spacing, height / 2), Color.DodgerBlue));
			}
		}

		/// <summary>
		/// At its default size the 32 bars fill the space inside the default bevel, each bar whole.
		/// </summary>
		[Fact]
		public void SpectrumDisplayAtItsDefaultSizeShowsEveryBarWhole()
		{
			SpectrumDisplay spectrum = BehindCheck.Create<SpectrumDisplay>();
			// With peaks hidden and every bar at 50, the row three quarters down cuts through
			// every bar.
			spectrum.Peaks.Show = false;
			for (int i = 0; i < spectrum.Bars.Count; i++) spectrum[i].Value = 50;
			using (Bitmap bitmap = Paint(spectrum))
			{
				string row = new string(Enumerable.Range(0, bitmap.Width).Select(x => Same(bitmap.GetPixel(x, bitmap.Height * 3 / 4), Color.DodgerBlue) ? '#' : '.').ToArray());
				// Splitting the row on its gaps must leave 32 runs of exactly five blue pixels, so
				// every bar is drawn at full width and none is clipped.
				Assert.Equal(Enumerable.Repeat("#####", 32), row.Split(new[] { '.' }, StringSplitOptions.RemoveEmptyEntries));
			}
		}
		#endregion

		#region SevenSegmentClockSmpte
		/// <summary>
		/// Reads the characters off a painted seven-segment display: lit is red, unlit blue. Wide
		/// cells are digits, read from the middle of their seven segments; narrow ones are '.' (one
		/// dot), ':' (two) or ';' (the lower dot with a tail).
		/// </summary>
		private static string ReadSegments(Bitmap bitmap)
		{
			// Lit means strongly red with little blue, matching the red Color and blue ColorOff
			// that the clock test sets.
			Func<int, int, bool> lit = (x, y) => bitmap.GetPixel(x, y).R > 128 && bitmap.GetPixel(x, y).B < 100;
			// Any pixel with notable red or blue belongs to a cell, whether its segment is lit or
			// not.
			Func<int, int, bool> any = (x, y) => bitmap.GetPixel(x, y).R > 60 || bitmap.GetPixel(x, y).B > 60;
			// A column counts as used when any of its rows holds such a pixel, and each run of
			// used columns forms one character cell.
			Func<int, bool> used = x => Enumerable.Range(0, bitmap.Height).Any(y => any(x, y));
			StringBuilder text = new StringBuilder();
			int x0 = 0;
			while (x0 < bitmap.Width)
			{
				if (!used(x0)) { x0++; continue; }
				int x1 = x0;
				while (x1 + 1 < bitmap.Width && used(x1 + 1)) x1++;
				// y0 and y1 are the cell's top and bottom rows of ink, the frame in which the
				// segment probes are placed.
				int y0 = Enumerable.Range(0, bitmap.Height).First(y => Enumerable.Range(x0, x1 - x0 + 1).Any(x => any(x, y)));
				int y1 = Enumerable.Range(0, bitmap.Height).Last(y => Enumerable.Range(x0, x1 - x0 + 1).Any(x => any(x, y)));
				// Cells wider than 8 pixels are read as digits and narrower ones as punctuation,
				// which depends on the size and spacing the clock test sets.
				if (x1 - x0 > 8)
				{
					int xc = (x0 + x1) / 2, ym = (y0 + y1) / 2, yu = y0 + (y1 - y0) / 4, yl = y0 + 3 * (y1 - y0) / 4;
					// Probes in order: top, upper right, lower right, bottom, lower left, upper
					// left and middle, each one pixel in from the cell edge or at a quarter of its
					// height.
					bool[] segments = { lit(xc, y0 + 1), lit(x1 - 1, yu), lit(x1 - 1, yl), lit(xc, y1 - 1), lit(x0 + 1, yl), lit(x0 + 1, yu), lit(xc, ym) };
					// Segment i being lit sets bit i, and the digit is the index of that mask in
					// the table; a mask that isn't found is written as '?'.
					int mask = segments.Select((on, i) => on ? 1 << i : 0).Sum();
					int digit = Array.IndexOf(new[] { 0x3F, 0x06, 0x5B, 0x4F, 0x66, 0x6D, 0x7D, 0x07, 0x7F, 0x6F }, mask);
					text.Append(digit < 0 ? '?' : (char)('0' + digit));
				}
				else
				{
					// Dots down the left column: their count and the height of the last.
					List<int> heights = new List<int>();
					// inside records whether the previous row was lit, so each new run of lit rows
					// starts a new height.
					bool inside = false;
					for (int y = 0; y < bitmap.Height; y++)
					{
						if (lit(x0, y)) { if (!inside) heights.Add(0); heights[heights.Count - 1]++; }
						inside = lit(x0, y);
					}
					// One dot gives '.'; with two, a second run more than a pixel taller than the
					// first is the semicolon's tail, and otherwise the cell is ':'.
					text.Append(heights.Count == 1 ? '.' : heights[1] > heights[0] + 1 ? ';' : ':');
				}
				x0 = x1 + 1;
			}
			return text.ToString();
		}

		/// <summary>
		/// Hour 13 in Hour12 style shows 01, midnight shows 12 and Hour24 keeps 13; the frame 12
		/// and field 1 follow the seconds after ';' and '.'.
		/// </summary>
		[Theory]
		[InlineData(13, ClockHourStyle.Hour12, "01:45:30;12.01")]
		[InlineData(0, ClockHourStyle.Hour12, "12:45:30;12.01")]
		[InlineData(13, ClockHourStyle.Hour24, "13:45:30;12.01")]
		public void SevenSegmentClockSmpteShowsItsTimeCode(int hour, ClockHourStyle style, string expected)
		{
			SevenSegmentClockSmpte clock = BehindCheck.Create<SevenSegmentClockSmpte>();
			// Size and spacing are fixed so that ReadSegments finds separate cells and the digit
			// cells are wider than its 8-pixel limit.
			clock.Size = new Size(300, 50);
			clock.DigitSpacing = 6;
			clock.Segment.Color = Color.Red;
			clock.Segment.ColorOff = Color.Blue;
			clock.HourStyle = style;
			clock.Value.AsDateTime = new DateTime(2024, 5, 6, hour, 45, 30);
			clock.ValueFrame = 12;
			clock.ValueField = 1;
			using (Bitmap bitmap = Paint(clock))
				Assert.Equal(expected, ReadSegments(bitmap));
		}

		[Fact]
		public void Segment7MapsCharactersAndSizesCells()
		{
			Segment7 segment = new Segment7();
			Assert.Equal(Segment7Character.Digit7, segment.ConvertChar('7'));
			Assert.Equal(Segment7Character.Semicolon, segment.ConvertChar(';'));
			// A character with no segment pattern maps to Blank.
			Assert.Equal(Segment7Character.Blank, segment.ConvertChar('x'));
			segment.Size = 4;
			ISegment7 cells = segment;
			// At Size 4 a dash cell is 20 by 40, five sizes wide and ten high, while a colon cell
			// is one size wide.
			Assert.Equal(new Size(20, 40), cells.GetRequiredSize(Segment7Character.Dash));
			Assert.Equal(new Size(4, 40), cells.GetRequiredSize(Segment7Character.Colon));
		}
		#endregion

		#region ObjectCanvas
		[Fact]
		public void ObjectCanvasDrawsItsItemsAndTheUserDragsThem()
		{
			ObjectCanvas canvas = BehindCheck.Create<ObjectCanvas>();
			canvas.Border.Style = BorderStyleControl.None;
			canvas.Size = new Size(200, 200);
			// Magenta marks the grab handles of an item that may not move, which is checked after
			// that item is selected.
			canvas.GrabHandleDisabledColor = Color.Magenta;
			ImageList images = new ImageList();
			images.ImageSize = new Size(24, 24);
			// The only image is solid red at 24 by 24, so red pixels show where an item lies.
			Bitmap red = new Bitmap(24, 24);
			using (Graphics g = Graphics.FromImage(red)) g.Clear(Color.Red);
			images.Images.Add(red);
			canvas.ImageListSmall = images;
			AnnotationImage moving = new AnnotationImage();
			moving.X = 10;
			moving.Y = 10;
			AnnotationImage fixedItem = new AnnotationImage();
			fixedItem.X = 50;
			fixedItem.Y = 50;
			fixedItem.Movable = false;
			canvas.Items.Add(moving);
			canvas.Items.Add(fixedItem);

			// 100 units across 200 pixels: the item at 10, 10 sits at pixel 20, 20.
			using (Bitmap bitmap = Paint(canvas))
			{
				// At pixel 20, 20 the 24-pixel image covers 20 through 43, so 43, 43 is red and
				// 45, 45 is not.
				Assert.True(Same(Color.Red, bitmap.GetPixel(21, 21)));
				Assert.True(Same(Color.Red, bitmap.GetPixel(43, 43)));
				Assert.False(Same(Color.Red, bitmap.GetPixel(45, 45)));
			}

			// The press at 30, 30 lands inside the movable item, which covers pixels 20 to 43.
			Press(canvas, 30, 30);
			Move(canvas, 60, 70);
			Move(canvas, 90, 110);
			Assert.Equal(Cursors.SizeAll, canvas.Cursor);
			Release(canvas, 90, 110);
			// Moved by 60, 80 pixels: 30, 40 units.
			Assert.Equal(40, moving.X);
			Assert.Equal(50, moving.Y);

			// The item that may not move is selected but stays, and its handles show the colour.
			Press(canvas, 110, 110);
			Move(canvas, 150, 150);
			// The cursor stays Default because this item can't be dragged.
			Assert.Equal(Cursors.Default, canvas.Cursor);
			Release(canvas, 150, 150);
			Assert.Equal(50, fixedItem.X);
			using (Bitmap bitmap = Paint(canvas))
			{
				// The dragged item now sits at 40, 50 units, pixel 80, 100, so 81, 101 is red, and
				// the fixed item's handle at 100, 100 shows magenta over it.
				Assert.True(Same(Color.Red, bitmap.GetPixel(81, 101)));
				Assert.True(Same(Color.Magenta, bitmap.GetPixel(100, 100)));
			}
		}

		[Fact]
		public void CanvasScaleTurnsUnitsIntoPixels()
		{
			// Units map linearly: x runs from OriginX across SpanX onto PixelWidth pixels starting
			// at PixelLeft, and y maps the same way.
			ScaleAnnotation scale = new ScaleAnnotation();
			scale.OriginX = -50;
			scale.SpanX = 200;
			scale.OriginY = 10;
			scale.SpanY = 20;
			IScaleAnnotation pixels = scale;
			pixels.PixelLeft = 5;
			pixels.PixelTop = 7;
			pixels.PixelWidth = 400;
			pixels.PixelHeight = 100;
			AnnotationImage item = new AnnotationImage();
			item.X = 0;
			item.Y = 15;
			((IAnnotationBase)item).Scale = scale;
			using (Bitmap bitmap = new Bitmap(10, 10))
			using (Graphics g = Graphics.FromImage(bitmap))
				((IAnnotationBase)item).Draw(Measure(g), Color.Silver);
			// x: 5 + (0 + 50) * 400 / 200; y: 7 + (15 - 10) * 100 / 20.
			Assert.Equal(new Point(105, 32), item.Bounds.Location);
			Assert.Equal(new Size(16, 16), item.Bounds.Size);
		}
		#endregion
	}
}

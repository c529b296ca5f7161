using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Interfaces;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;
using NumericUpDown = Solvonex.Design.Plugin.EditorControls.NumericUpDown;

namespace Solvonex.Tests
{
	/// <summary>
	/// The linear scales: GaugeTube, SlidingScale and SlidingCompass drawing their scales and
	/// following Value, their tick and pointer pages, and the rules of the linear scale display
	/// (value to pixel, tick generation, clamping to the range).
	/// </summary>
	public class ScalesTests
	{
		#region Helpers
		private static ScaleRangeLinear Range(double min, double span)
		{
			ScaleRangeLinear range = new ScaleRangeLinear();
			range.Span = span;
			range.Min = min;
			return range;
		}

		/// <summary>
		/// A display on its own over range, laid out from pixel row top to bottom, generated.
		/// </summary>
		private static ScaleDisplayLinear Generated(ScaleRangeLinear range, int top, int bottom, Action<ScaleDisplayLinear> setup, bool sliding = false)
		{
			ScaleDisplayLinear display = new ScaleDisplayLinear();
			if (setup != null) setup(display);
			IScaleDisplayLinear layout = display;
			layout.Range = range;
			layout.SlidingScale = sliding;
			layout.SetClipEnds(top, bottom);
			layout.SetBoundsEnds(top, bottom);
			using (Bitmap bitmap = new Bitmap(200, bottom + 20))
			using (Graphics g = Graphics.FromImage(bitmap))
				layout.Generate(new PaintArgs(g, new Rectangle(0, 0, 200, bottom + 20), Color.White));
			return display;
		}

		private static bool RowHas(Bitmap bitmap, int y, int x0, int x1, Func<Color, bool> test)
		{
			for (int x = Math.Max(0, x0); x < Math.Min(bitmap.Width, x1); x++)
				if (test(bitmap.GetPixel(x, y))) return true;
			return false;
		}
		#endregion

		#region The controls
		[Fact]
		public void GaugeTube_DrawsItsScaleAndTheFluidFollowsValue()
		{
			using (GaugeTube gauge = BehindCheck.Create<GaugeTube>())
			{
				gauge.Value.AsDouble = 75;
				using (Bitmap bitmap = Paint(gauge))
				{
					Assert.Equal(new double[] { 0, 20, 40, 60, 80, 100 }, Values(gauge.ScaleDisplay, gauge.ScaleDisplay.TickMajor));
					Assert.Equal(new[] { "0", "20", "40", "60", "80", "100" }, Ticks(gauge.ScaleDisplay).Where(t => t.Item2 != null).OrderBy(t => t.Item1).Select(t => t.Item2).ToArray());
					Assert.Equal(20, Values(gauge.ScaleDisplay, gauge.ScaleDisplay.TickMinor).Length);

					// Fluid below the row of 75, none well above it.
					int level = gauge.ScaleDisplay.ValueToPixels(75);
					Assert.True(RowHas(bitmap, level + 10, 0, bitmap.Width, IsBlue));
					Assert.False(RowHas(bitmap, level - 12, 0, bitmap.Width, IsBlue));
					// The major ticks are drawn in black on their rows, beside the tube.
					int row40 = gauge.ScaleDisplay.ValueToPixels(40);
					Assert.True(RowHas(bitmap, row40, gauge.Width / 2, bitmap.Width, c => c.ToArgb() == Color.Black.ToArgb()));
				}

				// A narrower range gives finer majors with their labels.
				gauge.ScaleRange.Span = 50;
				Paint(gauge).Dispose();
				Assert.Equal(new double[] { 0, 10, 20, 30, 40, 50 }, Values(gauge.ScaleDisplay, gauge.ScaleDisplay.TickMajor));
			}
		}

		[Fact]
		public void GaugeTube_ValueBeyondTheRangeDrawsAsTheEnd()
		{
			using (GaugeTube gauge = BehindCheck.Create<GaugeTube>())
			{
				gauge.Value.AsDouble = 100;
				using (Bitmap atMax = Paint(gauge))
				{
					gauge.Value.AsDouble = 150;
					using (Bitmap beyond = Paint(gauge))
					{
						for (int y = 0; y < atMax.Height; y++)
							for (int x = 0; x < atMax.Width; x++)
								Assert.Equal(atMax.GetPixel(x, y), beyond.GetPixel(x, y));
					}
				}
				Assert.Equal(150, gauge.Value.AsDouble);
			}
		}

		[Fact]
		public void SlidingScale_ScaleSlidesUnderThePointer()
		{
			using (SlidingScale scale = BehindCheck.Create<SlidingScale>())
			{
				scale.Value.AsDouble = 20;
				Assert.Equal(-30, scale.ScaleRange.Min);
				using (Bitmap bitmap = Paint(scale))
				{
					// Fixed generator, 6 majors over a span of 100: every 20, kept on whole
					// multiples as the window slides, and labelled.
					Assert.Equal(new double[] { -20, 0, 20, 40, 60 }, Values(scale.ScaleDisplay, scale.ScaleDisplay.TickMajor));
					Assert.Contains(Ticks(scale.ScaleDisplay), t => t.Item1 == 20 && t.Item2 == "20");

					// The value sits in the middle, where the pointer points from the left.
					int row = scale.ScaleDisplay.ValueToPixels(20);
					Assert.InRange(row, scale.Height / 2 - 2, scale.Height / 2 + 2);
					Assert.True(RowHas(bitmap, row, 0, 12, IsRed));
					Assert.False(RowHas(bitmap, row - 20, 0, 12, IsRed));
				}

				// A second pointer, on the right, marks its own value.
				PointerSlidingScale second = new PointerSlidingScale();
				second.Alignment = AlignmentSide.Right;
				second.Value.AsDouble = 50;
				scale.Pointers.Add(second);
				using (Bitmap bitmap = Paint(scale))
				{
					int row = scale.ScaleDisplay.ValueToPixels(50);
					Assert.True(row < scale.ScaleDisplay.ValueToPixels(20));
					Assert.True(RowHas(bitmap, row, bitmap.Width - 12, bitmap.Width, IsRed));
				}

				// With no pointer left there is no Value, and the property grid's queries pass it by.
				scale.Pointers.Clear();
				PropertyDescriptor value = TypeDescriptor.GetProperties(scale)["Value"];
				Assert.False(value.ShouldSerializeValue(scale));
				value.ResetValue(scale);
			}
		}

		[Fact]
		public void SlidingCompass_ShowsHeadingsAroundTheValue()
		{
			using (SlidingCompass compass = BehindCheck.Create<SlidingCompass>())
			{
				compass.Value.AsDouble = 370;
				Assert.Equal(-40, compass.ScaleRange.Min);
				compass.Value.AsDouble = 350;
				Assert.Equal(300, compass.ScaleRange.Min);
				using (Bitmap bitmap = Paint(compass))
				{
					List<Tuple<double, string, ScaleTick>> labels = Ticks(compass.ScaleDisplay).Where(t => t.Item2 != null).ToList();
					Assert.Contains(labels, t => t.Item1 == 360 && t.Item2 == "0");
					Assert.Contains(labels, t => t.Item1 == 380 && t.Item2 == "20");
					Assert.Contains(labels, t => t.Item1 == 340 && t.Item2 == "340");

					int row = compass.ScaleDisplay.ValueToPixels(350);
					Assert.InRange(row, compass.Height / 2 - 2, compass.Height / 2 + 2);
					Assert.True(RowHas(bitmap, row, 0, 12, IsRed));
				}

				// A new span is laid round the value again.
				compass.Value.AsDouble = 0;
				compass.ScaleRange.Span = 60;
				Assert.Equal(-30, compass.ScaleRange.Min);
			}
		}
		#endregion

		#region Editor pages
		[Fact]
		public void MinorTickPage_DisablesTheLabelEditors()
		{
			GaugeTube gauge = BehindCheck.Create<GaugeTube>();
			using (EditorWindow window = Open(gauge))
			{
				TreeNode display = Root(window).Nodes[2];
				// The minor ticks have no labels: their text boxes stay disabled.
				Assert.False(Find<NumericUpDown>(Page(display.Nodes[3]), "TextMarginNumericUpDown").Enabled);
				Assert.True(Find<NumericUpDown>(Page(display.Nodes[5]), "TextMarginNumericUpDown").Enabled);
			}
		}

		[Fact]
		public void PointerList_AddsAPointerAndShowsItsPage()
		{
			SlidingScale scale = BehindCheck.Create<SlidingScale>();
			using (EditorWindow window = Open(scale))
			{
				TreeNode root = Root(window);
				root.TreeView.SelectedNode = root.Nodes[0];
				PlugInStandard pointers = Page(root.Nodes[0]);
				AllControls(pointers).OfType<Button>().Single(b => b.Text == "Add PointerSlidingScale").PerformClick();
				Assert.Equal(2, scale.Pointers.Count);
				PointerSlidingScaleEditorPlugIn page = AllControls(pointers).OfType<PointerSlidingScaleEditorPlugIn>().Single();
				Assert.Same(scale.Pointers[1], page.Value);
			}
		}
		#endregion

		#region Rules of the linear scale display
		[Fact]
		public void ValueToPixels_MinAtTheBottomMaxAtTheTop_ReverseSwapsThem()
		{
			ScaleRangeLinear range = Range(0, 100);
			ScaleDisplayLinear display = Generated(range, 10, 110, null);
			Assert.Equal(110, display.ValueToPixels(0));
			Assert.Equal(10, display.ValueToPixels(100));
			Assert.Equal(85, display.ValueToPixels(25));
			range.Reverse = true;
			Assert.Equal(10, display.ValueToPixels(0));
			Assert.Equal(35, display.ValueToPixels(25));
		}

		[Fact]
		public void AutoGenerator_TakesTheSmallestRoundIncrementWhoseLabelsFit()
		{
			// A label is 11 to 20 pixels high and wants one label height free above it: 22 to 40
			// pixels per major. On 100 pixels that is 50, on 400 pixels 10.
			ScaleDisplayLinear small = Generated(Range(0, 100), 0, 100, null);
			Assert.Equal(new double[] { 0, 50, 100 }, Values(small, small.TickMajor));
			ScaleDisplayLinear large = Generated(Range(0, 100), 0, 400, null);
			Assert.Equal(Enumerable.Range(0, 11).Select(i => i * 10.0).ToArray(), Values(large, large.TickMajor));
			Assert.Equal(40, Values(large, large.TickMinor).Length);

			// A desired increment is kept when its labels fit, else made 2, 5, 10... times larger.
			ScaleDisplayLinear desired = Generated(Range(0, 100), 0, 400, d => d.GeneratorAuto.DesiredIncrement = 25);
			Assert.Equal(new double[] { 0, 25, 50, 75, 100 }, Values(desired, desired.TickMajor));
			ScaleDisplayLinear grown = Generated(Range(0, 100), 0, 100, d => d.GeneratorAuto.DesiredIncrement = 1);
			Assert.Equal(new double[] { 0, 50, 100 }, Values(grown, grown.TickMajor));
		}

		[Fact]
		public void FixedGenerator_SpreadsTheMajorsAndSplitsEachInterval()
		{
			ScaleDisplayLinear display = Generated(Range(0, 100), 0, 400, d =>
			{
				d.GeneratorStyle = ScaleGeneratorStyle.Fixed;
				d.GeneratorFixed.MajorCount = 3;
				d.GeneratorFixed.MinorCount = 3;
				d.GeneratorFixed.MidIncluded = true;
			});
			Assert.Equal(new double[] { 0, 50, 100 }, Values(display, display.TickMajor));
			// The mid tick takes the place of the minor tick in the middle.
			Assert.Equal(new double[] { 25, 75 }, Values(display, display.TickMid));
			Assert.Equal(new double[] { 12.5, 37.5, 62.5, 87.5 }, Values(display, display.TickMinor));
			Assert.Contains(Ticks(display), t => t.Item1 == 25 && t.Item2 == "25");
		}

		[Fact]
		public void Majors_LieOnTheStartReference_AndSlideOnWholeIncrements()
		{
			ScaleDisplayLinear fromZero = Generated(Range(3, 94), 0, 400, null);
			Assert.Equal(new double[] { 10, 20, 30, 40, 50, 60, 70, 80, 90 }, Values(fromZero, fromZero.TickMajor));
			ScaleDisplayLinear fromFive = Generated(Range(3, 94), 0, 400, d => { d.StartRefEnabled = true; d.StartRefValue = 5; });
			Assert.Equal(new double[] { 5, 15, 25, 35, 45, 55, 65, 75, 85, 95 }, Values(fromFive, fromFive.TickMajor));

			// A fixed scale starts at Min; a sliding one keeps its ticks on multiples of the increment.
			Action<ScaleDisplayLinear> fixedSix = d => d.GeneratorStyle = ScaleGeneratorStyle.Fixed;
			ScaleDisplayLinear still = Generated(Range(-30, 100), 0, 200, fixedSix);
			Assert.Equal(new double[] { -30, -10, 10, 30, 50, 70 }, Values(still, still.TickMajor));
			ScaleDisplayLinear sliding = Generated(Range(-30, 100), 0, 200, fixedSix, true);
			Assert.Equal(new double[] { -20, 0, 20, 40, 60 }, Values(sliding, sliding.TickMajor));
		}

		[Fact]
		public void MaxDepth_IsTheLongestTickThenTheTextMarginAndTheLabelColumn()
		{
			ScaleDisplayLinear display = Generated(Range(0, 100), 0, 200, null);
			int widest;
			using (Bitmap bitmap = new Bitmap(10, 10))
			using (Graphics g = Graphics.FromImage(bitmap))
				widest = Ticks(display).Where(t => t.Item2 != null).Max(t => new GraphicsAPI(g).MeasureString(t.Item2, Control.DefaultFont).Width);
			Assert.Equal(7 + 2 + widest, ((IScaleDisplayLinear)display).MaxDepth);

			display = Generated(Range(0, 100), 0, 200, d => d.TextWidthMinValue = 100);
			Assert.Equal(7 + 2 + 100, ((IScaleDisplayLinear)display).MaxDepth);
			display = Generated(Range(0, 100), 0, 200, d => { d.TickMajor.TextVisible = false; d.TickMid.TextVisible = false; });
			Assert.Equal(7, ((IScaleDisplayLinear)display).MaxDepth);
			display = Generated(Range(0, 100), 0, 200, d => d.Visible = false);
			Assert.Equal(0, ((IScaleDisplayLinear)display).MaxDepth);
		}
		#endregion
	}
}

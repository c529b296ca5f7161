using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Instrumentation.Standard;
using Solvonex.Interfaces;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;

namespace Solvonex.Tests
{
	/// <summary>
	/// The angular scale and the round controls: the Knob (002) drawing its scale and pointer and
	/// turned by mouse, wheel and keys, its off switch; the Compass with its pointers and position
	/// display; RotationDisplay turning its image; their designers; and the rules of the
	/// angular range (value to angle and back) and of the knob's fit to its size.
	/// </summary>
	public class AngularTests
	{
		#region Helpers
		private static Rectangle Inner(ControlBase control)
		{
			return (Rectangle)Get(control, "InnerRectangle");
		}

		private static Point Center(ControlBase control)
		{
			Rectangle inner = Inner(control);
			return new Point(inner.Left + inner.Width / 2, inner.Top + inner.Height / 2);
		}

		/// <summary>The centre of the knob's pointer dot at value.</summary>
		private static Point Dot(Knob knob, double value)
		{
			int radius = knob.Body.RadiusEdge - knob.Pointer.Margin - knob.Pointer.Size;
			return Math2.ToRotatedPoint(knob.ScaleRange.ValueToAngle(value), radius, Center(knob));
		}

		/// <summary>A point far out at the screen angle of value, for turning the knob.</summary>
		private static Point Far(Knob knob, double screenAngle)
		{
			return Math2.ToRotatedPoint(screenAngle, 300, Center(knob));
		}

		private static bool IsLime(Color c) { return c.G > 200 && c.R < 60 && c.B < 60; }
		private static bool IsYellow(Color c) { return c.R > 200 && c.G > 200 && c.B < 60; }
		#endregion

		#region Knob
		[Fact]
		public void Knob_DrawsItsScaleAndThePointerAtValue()
		{
			using (Knob knob = BehindCheck.Create<Knob>())
			{
				knob.Value.AsDouble = 75;
				using (Bitmap bitmap = Paint(knob))
				{
					Assert.Equal(new double[] { 0, 20, 40, 60, 80, 100 }, Values(knob.ScaleDisplay, knob.ScaleDisplay.TickMajor));
					Assert.True(IsRed(bitmap.GetPixel(Dot(knob, 75).X, Dot(knob, 75).Y)));
					Assert.False(IsRed(bitmap.GetPixel(Dot(knob, 0).X, Dot(knob, 0).Y)));
					// The major tick of 40 is drawn in black beyond the body, on its angle.
					Point tick = Math2.ToRotatedPoint(knob.ScaleRange.ValueToAngle(40), knob.Body.Radius + knob.ScaleDisplay.Margin + 6, Center(knob));
					Assert.True(bitmap.GetPixel(tick.X, tick.Y).GetBrightness() < 0.3);
				}
			}
		}

		[Fact]
		public void Knob_MouseTurnsTheValueWithinTheRange()
		{
			using (Knob knob = BehindCheck.Create<Knob>())
			{
				Paint(knob).Dispose();
				// Drag: turning 27 degrees clockwise, a tenth of the 270-degree arc, adds a tenth of the span.
				knob.Value.AsDouble = 50;
				Press(knob, Far(knob, 200));
				Move(knob, Far(knob, 227));
				Release(knob, Far(knob, 227));
				Assert.InRange(knob.Value.AsDouble, 59.5, 60.5);
				// Turned on past the end it stops at Max.
				Press(knob, Far(knob, 0));
				for (int a = 20; a <= 180; a += 20) Move(knob, Far(knob, a));
				Release(knob, Far(knob, 180));
				Assert.Equal(100, knob.Value.AsDouble);

				// Pointer: a click sets the value under the cursor; in the gap the nearer end.
				knob.UIControl.MouseControlStyle = MouseControlStyleKnob.Pointer;
				Press(knob, Far(knob, 270));
				Release(knob, Far(knob, 270));
				Assert.InRange(knob.Value.AsDouble, 49.5, 50.5);
				Press(knob, Far(knob, 100));
				Release(knob, Far(knob, 100));
				Assert.Equal(0, knob.Value.AsDouble);
			}
		}

		[Fact]
		public void Knob_WheelAndKeysStepTheValueWithinTheRange()
		{
			using (Knob knob = BehindCheck.Create<Knob>())
			{
				knob.Value.AsDouble = 50;
				Key(knob, Keys.Up);
				Key(knob, Keys.Right);
				Assert.Equal(52, knob.Value.AsDouble, 6);
				Key(knob, Keys.PageUp);
				Key(knob, Keys.Left);
				Assert.Equal(61, knob.Value.AsDouble, 6);
				Key(knob, Keys.PageDown);
				Key(knob, Keys.Down);
				Assert.Equal(50, knob.Value.AsDouble, 6);
				Wheel(knob, 120);
				Assert.Equal(51, knob.Value.AsDouble, 6);
				Key(knob, Keys.End);
				Key(knob, Keys.PageUp);
				Wheel(knob, 120);
				Assert.Equal(100, knob.Value.AsDouble);
				Key(knob, Keys.Home);
				Wheel(knob, -120);
				Key(knob, Keys.Down);
				Assert.Equal(0, knob.Value.AsDouble);

				knob.UIControl.KeyboardEnabled = false;
				knob.UIControl.MouseWheelEnabled = false;
				Key(knob, Keys.Up);
				Wheel(knob, 120);
				Assert.Equal(0, knob.Value.AsDouble);
			}
		}

		[Fact]
		public void Knob_OffSwitchTurnsOffAndOnAsItsCodeSays()
		{
			using (Knob knob = BehindCheck.Create<Knob>())
			{
				knob.Pointer.Color = Color.Blue;
				Paint(knob).Dispose();
				Assert.True(knob.OffSwitch.HitRectangle.IsEmpty);
				knob.OffSwitch.Enabled = true;
				knob.Value.AsDouble = 0;
				Point offDot = Math2.ToRotatedPoint(knob.ScaleRange.ValueToAngle(0) - knob.OffSwitch.OffsetAngle, knob.Body.RadiusEdge - knob.Pointer.Margin - knob.Pointer.Size, Center(knob));
				Point lamp;
				using (Bitmap bitmap = Paint(knob))
				{
					// The lamp sits at the start of the scale, lit in ColorOn.
					Rectangle hit = knob.OffSwitch.HitRectangle;
					lamp = new Point(hit.Left + hit.Width / 2, hit.Top + hit.Height / 2);
					Assert.True(IsLime(bitmap.GetPixel(lamp.X, lamp.Y)));
					Assert.False(IsBlue(bitmap.GetPixel(offDot.X, offDot.Y)));
				}

				// A click on the lamp turns the knob off: the lamp shows ColorOff and the pointer stands OffsetAngle before the scale.
				Press(knob, lamp);
				Release(knob, lamp);
				Assert.False(knob.OffSwitch.On);
				using (Bitmap bitmap = Paint(knob))
				{
					Assert.True(IsRed(bitmap.GetPixel(lamp.X, lamp.Y)));
					Assert.True(IsBlue(bitmap.GetPixel(offDot.X, offDot.Y)));
				}

				// While off, turning holds the value at 0; turning more than 1% of the span past Min turns it on.
				double start = knob.ScaleRange.ValueToAngle(0);
				Press(knob, Far(knob, start));
				Move(knob, Far(knob, start + 9));
				Assert.True(knob.OffSwitch.On);
				Assert.Equal(0, knob.Value.AsDouble);
				Move(knob, Far(knob, start + 18));
				Assert.InRange(knob.Value.AsDouble, 3, 3.7);
				// Turning back more than 1% of the span below Min turns it off again.
				Move(knob, Far(knob, start - 9));
				Release(knob, Far(knob, start - 9));
				Assert.False(knob.OffSwitch.On);
				Assert.Equal(0, knob.Value.AsDouble);

				// A press on the lamp that leaves it before release does not switch.
				Press(knob, lamp);
				Move(knob, Far(knob, start));
				Release(knob, lamp);
				Assert.False(knob.OffSwitch.On);
			}
		}
		#endregion

		#region Compass and RotationDisplay
		[Fact]
		public void Compass_ShowsItsPointersAtTheirHeadingsWithThePositionDisplay()
		{
			using (Compass compass = BehindCheck.Create<Compass>())
			{
				compass.Value.AsDouble = 90;
				PointerCompass second = new PointerCompass();
				compass.Pointers.Add(second);
				second.Style = PointerStyleCompass.Circle;
				second.Color = Color.Red;
				second.Value.AsDouble = 225;
				Point c = Center(compass);
				int radius = compass.PositionDisplay.Radius;
				using (Bitmap bitmap = Paint(compass))
				{
					// Headings are read as on a dial: 0 up, 90 to the right (east).
					Point east = Math2.ToRotatedPoint(0, radius + 2 + 4, c);
					Point north = Math2.ToRotatedPoint(-90, radius + 2 + 4, c);
					Point southWest = Math2.ToRotatedPoint(135, radius + 2 + 5, c);
					Assert.True(IsYellow(bitmap.GetPixel(east.X, east.Y)));
					Assert.False(IsYellow(bitmap.GetPixel(north.X, north.Y)));
					Assert.True(IsRed(bitmap.GetPixel(southWest.X, southWest.Y)));

					// The position display shows the first pointer's heading: its text changes with it.
					compass.Value.AsDouble = 270;
					using (Bitmap other = Paint(compass))
					{
						Rectangle text = new Rectangle(c.X - radius / 2, c.Y - 6, radius, 12);
						int differing = 0;
						for (int x = text.Left; x < text.Right; x++)
							for (int y = text.Top; y < text.Bottom; y++)
								if (bitmap.GetPixel(x, y) != other.GetPixel(x, y)) differing++;
						Assert.True(differing > 5);
					}
				}
			}
		}

		[Fact]
		public void RotationDisplay_TurnsItsImageByValue()
		{
			using (RotationDisplay display = BehindCheck.Create<RotationDisplay>())
			using (Bitmap hand = new Bitmap(40, 40))
			{
				// A hand from the centre to the right edge; the rest is the transparent colour.
				using (Graphics g = Graphics.FromImage(hand))
				{
					g.Clear(Color.White);
					g.FillRectangle(Brushes.Red, 20, 17, 20, 6);
				}
				display.Image = hand;
				Point c = Center(display);
				using (Bitmap bitmap = Paint(display))
				{
					Assert.True(IsRed(bitmap.GetPixel(c.X + 12, c.Y)));
					Assert.False(IsRed(bitmap.GetPixel(c.X, c.Y + 12)));
				}
				// A positive angle turns clockwise on screen; whole turns come back round.
				display.Value.AsDouble = 450;
				using (Bitmap bitmap = Paint(display))
				{
					Assert.True(IsRed(bitmap.GetPixel(c.X, c.Y + 12)));
					Assert.False(IsRed(bitmap.GetPixel(c.X + 12, c.Y)));
				}
			}
		}

		[Fact]
		public void CompassDesigner_HidesTheEventsOfTheMembersItHides()
		{
			using (DesignSurface surface = new DesignSurface())
			{
				surface.BeginLoad(typeof(Form));
				IDesignerHost host = (IDesignerHost)surface.GetService(typeof(IDesignerHost));
				Compass compass = BehindCheck.Create<Compass>();
				host.Container.Add(compass, "compass1");
				Assert.IsType<CompassDesigner>(host.GetDesigner(compass));
				EventDescriptorCollection events = TypeDescriptor.GetEvents(compass);
				Assert.Null(events["BackgroundImageChanged"]);
				Assert.Null(events["RightToLeftChanged"]);
				Assert.NotNull(events["ValueChanged"]);

				Knob knob = BehindCheck.Create<Knob>();
				host.Container.Add(knob, "knob1");
				Assert.IsType<KnobDesigner>(host.GetDesigner(knob));
				Assert.Null(TypeDescriptor.GetProperties(knob)["Text"]);
				Assert.NotNull(TypeDescriptor.GetEvents(knob)["KeyDown"]);
			}
		}
		#endregion

		#region Rules
		[Fact]
		public void AngularRange_MapsValuesAlongTheArcAndBack()
		{
			ScaleRangeAngular range = new ScaleRangeAngular();
			IScaleRangeAngular map = range;
			// 225 on the dial (lower left) is 135 on screen; the 270-degree arc runs clockwise over the top.
			Assert.Equal(135, map.ValueToAngle(0), 6);
			Assert.Equal(270, map.ValueToAngle(50), 6);
			Assert.Equal(405, map.ValueToAngle(100), 6);
			Assert.Equal(75, map.AngleToValue(map.ValueToAngle(75)), 6);
			Assert.Equal(75, map.AngleToValue(map.ValueToAngle(75) - 360), 6);
			// In the gap at the bottom an angle counts from the nearer end.
			Assert.True(map.AngleToValue(100) < 0);
			Assert.True(map.AngleToValue(80) > 100);

			range.Reverse = true;
			Assert.Equal(135, map.ValueToAngle(100), 6);
			Assert.Equal(25, map.AngleToValue(map.ValueToAngle(25)), 6);
			range.Reverse = false;
			range.Min = -50;
			range.AngleSpan = -90;
			Assert.Equal(45, map.ValueToAngle(50), 6);
			Assert.Equal(0, map.AngleToValue(90), 6);
		}

		[Fact]
		public void AngularDisplay_ClampsValuesToTheRange()
		{
			ScaleDisplayAngular display = new ScaleDisplayAngular();
			ScaleRangeAngular range = new ScaleRangeAngular();
			range.Min = 10;
			range.Span = -20;
			((IScaleDisplayAngular)display).Range = range;
			Assert.Equal(-10, display.ValueClamped(-30));
			Assert.Equal(10, display.ValueClamped(12));
			Assert.Equal(3, display.ValueClamped(3));
		}

		[Fact]
		public void Knob_ResizedTakesTheLargestBodyWhoseScaleFits()
		{
			using (Knob knob = BehindCheck.Create<Knob>())
			{
				knob.Size = new Size(260, 200);
				Rectangle inner = Inner(knob);
				int radius = knob.Body.Radius;
				Assert.True(radius > 33);
				IScaleDisplayAngular layout = knob.ScaleDisplay;
				using (Bitmap bitmap = new Bitmap(10, 10))
				using (Graphics g = Graphics.FromImage(bitmap))
				{
					PaintArgs p = new PaintArgs(g, inner, Color.Empty);
					layout.Radius = radius;
					layout.Generate(p);
					Assert.True(layout.RequiredSize.Width < inner.Width && layout.RequiredSize.Height < inner.Height);
					layout.Radius = radius + 1;
					layout.Generate(p);
					Assert.False(layout.RequiredSize.Width < inner.Width && layout.RequiredSize.Height < inner.Height);
				}
			}
		}
		#endregion
	}
}

/*
 * Checks Motor, Pipe, LedArrow, Panel and ImageDisplay by painting each to a bitmap and testing
 * chosen pixels against the back colour or an exact colour. Animations and blinkers run on timers.
 * Those tests set a short interval, switch the timer on and pump messages with PumpUntil until a
 * frame number, value or index is reached. They then switch it off and check that nothing changes
 * during a further wait. Panel's designer verb is run on a DesignSurface, where a timer finds the
 * opened EditorWindow and accepts it.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Imaging;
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
using ComboBox = Solvonex.Design.Plugin.EditorControls.ComboBox;
using Panel = Solvonex.Instrumentation.Professional.Panel;

namespace Solvonex.Tests
{
	/// <summary>
	/// Motor, Pipe, LedArrow, Panel and ImageDisplay: their drawing, animation, blinking, the tube
	/// page's style box and Panel's designer verb.
	/// </summary>
	public class MotorGroupTests
	{
		#region Helpers
		private static ImageList ThreeImages()
		{
			ImageList list = new ImageList();
			// 32-bit colour and a 32 x 32 size keep each image's solid colour for the exact pixel
			// checks of ImageDisplay.
			list.ColorDepth = ColorDepth.Depth32Bit;
			list.ImageSize = new Size(32, 32);
			foreach (Color color in new[] { Color.Red, Color.Lime, Color.Blue })
			{
				Bitmap bitmap = new Bitmap(32, 32);
				using (Graphics g = Graphics.FromImage(bitmap)) g.Clear(color);
				// The bottom-left pixel gives the colour drawn transparent.
				bitmap.SetPixel(0, 31, Color.Magenta);
				list.Images.Add(bitmap);
			}
			return list;
		}
		#endregion

		#region Motor
		[Fact]
		public void MotorDrawsItsPartsAndTheFanTurnsWhileTheAnimationIsOn()
		{
			Motor motor = BehindCheck.Create<Motor>();
			Color back = motor.BackColor;
			using (Bitmap bitmap = Paint(motor))
			{
				// Left port, foot plate, the two feet and the gap between them.
				Assert.NotEqual(back.ToArgb(), bitmap.GetPixel(10, 40).ToArgb());
				Assert.NotEqual(back.ToArgb(), bitmap.GetPixel(40, 72).ToArgb());
				Assert.NotEqual(back.ToArgb(), bitmap.GetPixel(11, 78).ToArgb());
				Assert.NotEqual(back.ToArgb(), bitmap.GetPixel(68, 78).ToArgb());
				// (40, 78) lies between the two feet, so only the back colour shows there.
				Assert.Equal(back.ToArgb(), bitmap.GetPixel(40, 78).ToArgb());
				// The fan blade 30 degrees below east of the hub.
				Assert.Equal(Color.Red.ToArgb(), bitmap.GetPixel(50, 46).ToArgb());
			}

			motor.Animation.Interval = 20;
			motor.Animation.On = true;
			IAnimation animation = motor.Animation;
			// With a 20 ms interval, reaching frame 1 within 3 s shows the timer runs. Once it is
			// off, the blade spot at (50, 46) shows yellow.
			Assert.True(PumpUntil(() => animation.FrameNumber == 1, 3000));
			motor.Animation.On = false;
			Assert.Equal(Color.Yellow.ToArgb(), PixelAt(motor, 50, 46).ToArgb());
			int frame = animation.FrameNumber;
			// PumpUntil with a false condition just pumps messages for 150 ms, which gives a timer
			// that still ran the time to tick.
			PumpUntil(() => false, 150);
			Assert.Equal(frame, animation.FrameNumber);
		}

		[Fact]
		public void MotorPartsHideAsTheirPropertiesSay()
		{
			Motor motor = BehindCheck.Create<Motor>();
			Color back = motor.BackColor;
			motor.Base.Visible = false;
			// With the base hidden and the left port off, the pixels that showed them fall back to
			// the back colour, while (70, 40) is still drawn.
			motor.Port.ShowLeft = false;
			using (Bitmap bitmap = Paint(motor))
			{
				Assert.Equal(back.ToArgb(), bitmap.GetPixel(10, 40).ToArgb());
				Assert.Equal(back.ToArgb(), bitmap.GetPixel(40, 72).ToArgb());
				Assert.NotEqual(back.ToArgb(), bitmap.GetPixel(70, 40).ToArgb());
			}
		}
		#endregion

		#region Pipe
		[Fact]
		public void PipeDrawsItsTubeAndTheFlowMoves()
		{
			Pipe pipe = BehindCheck.Create<Pipe>();
			Assert.Equal(PipeTubeStyle.Cylinder, pipe.Tube.Style);
			Color edge, middle, marker;
			using (Bitmap bitmap = Paint(pipe))
			{
				edge = bitmap.GetPixel(100, 0);
				middle = bitmap.GetPixel(100, 8);
				marker = bitmap.GetPixel(1, 8);
			}
			// A round tube: tube colour at the edge, brighter along the middle; the flow is hidden
			// while it is off.
			Assert.InRange(edge.R, 0, 16);
			// R near 0 and G equal to B near 128 place the tube edge around Color.Teal's (0, 128,
			// 128).
			Assert.InRange(edge.G, 120, 136);
			Assert.Equal(edge.G, edge.B);
			Assert.True(middle.GetBrightness() > edge.GetBrightness() + 0.1);
			Assert.Equal(middle.ToArgb(), marker.ToArgb());

			pipe.Animation.Interval = 20;
			pipe.Animation.On = true;
			// Switching the animation on shows the markers at once, in Teal, before any tick.
			Assert.Equal(Color.Teal.ToArgb(), PixelAt(pipe, 2, 8).ToArgb());
			IAnimation animation = pipe.Animation;
			// Frame 2 is awaited, so the markers have moved two steps of 3.5 pixels, 7 in all.
			Assert.True(PumpUntil(() => animation.FrameNumber == 2, 3000));
			// Frame 2 has moved the markers 7 px to the right: the second one now covers x = 9.
			Assert.Equal(Color.Teal.ToArgb(), PixelAt(pipe, 9, 8).ToArgb());
			pipe.Animation.On = false;
		}

		[Fact]
		public void ReversedFlowMovesTheMarkersTheOtherWay()
		{
			Pipe pipe = BehindCheck.Create<Pipe>();
			pipe.Animation.Direction = FrameDirection.Reverse;
			// With HideWhenOff off, the markers are drawn without running the animation, so a
			// single Tick can be compared with the painting before it.
			pipe.Flow.HideWhenOff = false;
			using (Bitmap before = Paint(pipe))
			{
				// Reverse steps frame 0 -> 3: 10.5 px truncated to 10, which is the 14 px pitch
				// moved 4 px to the left.
				Tick(pipe.Animation);
				using (Bitmap after = Paint(pipe))
				{
					// Every pixel from x = 20 on, in the band y = 4 to 11, must equal the one 10
					// pixels to its left in the earlier painting.
					for (int x = 20; x < 200; x++)
						for (int y = 4; y < 12; y++)
							Assert.Equal(before.GetPixel(x - 10, y).ToArgb(), after.GetPixel(x, y).ToArgb());
				}
			}
		}

		[Fact]
		public void AutoSizedPipeIsThreeMarkersTallLessTwo()
		{
			Pipe pipe = BehindCheck.Create<Pipe>();
			pipe.AutoSize = true;
			pipe.Flow.Size = 10;
			// Flow size 10 gives 3 * 10 - 2 = 28. Setting the height to 40 works the other way,
			// (40 + 2) / 3 = 14, and the height stays 40.
			Assert.Equal(28, pipe.Height);
			pipe.Height = 40;
			Assert.Equal(14, pipe.Flow.Size);
			Assert.Equal(40, pipe.Height);
		}
		#endregion

		#region LedArrow
		[Fact]
		public void LedArrowLightsAsItsValueSays()
		{
			LedArrow arrow = BehindCheck.Create<LedArrow>();
			Color back = arrow.BackColor;
			using (Bitmap bitmap = Paint(arrow))
			{
				// With the value false, the arrow is drawn in iColors.ToOffColor of Lime, and (10,
				// 2) lies above it in the back colour.
				Assert.Equal(iColors.ToOffColor(Color.Lime).ToArgb(), bitmap.GetPixel(10, 12).ToArgb());
				Assert.Equal(iColors.ToOffColor(Color.Lime).ToArgb(), bitmap.GetPixel(30, 12).ToArgb());
				Assert.Equal(back.ToArgb(), bitmap.GetPixel(10, 2).ToArgb());
			}
			// Setting the value makes the painting show full Lime.
			arrow.Value.AsBoolean = true;
			Assert.Equal(Color.Lime.ToArgb(), PixelAt(arrow, 10, 12).ToArgb());
		}

		[Fact]
		public void LedArrowHeadsAndBodyShareTheWidthAsTheStyleSays()
		{
			LedArrow arrow = BehindCheck.Create<LedArrow>();
			arrow.Value.AsBoolean = true;
			Color back = arrow.BackColor;
			// Single head 24 of 48: a body half as tall at the left, the head from x = 23.
			using (Bitmap bitmap = Paint(arrow))
			{
				Assert.Equal(back.ToArgb(), bitmap.GetPixel(12, 3).ToArgb());
				Assert.Equal(Color.Lime.ToArgb(), bitmap.GetPixel(28, 6).ToArgb());
			}
			// Dual heads 16 of 48 each (24 : 24 : 24 of 72): the left head is as tall as the area.
			arrow.Indicator.Style = LedArrowStyle.DualHead;
			using (Bitmap bitmap = Paint(arrow))
			{
				Assert.Equal(Color.Lime.ToArgb(), bitmap.GetPixel(12, 6).ToArgb());
				Assert.Equal(back.ToArgb(), bitmap.GetPixel(24, 3).ToArgb());
				Assert.Equal(Color.Lime.ToArgb(), bitmap.GetPixel(34, 8).ToArgb());
			}
		}

		[Fact]
		public void LedArrowBlinksWhileTheBlinkerIsOn()
		{
			LedArrow arrow = BehindCheck.Create<LedArrow>();
			int changes = 0;
			// Each blink toggles the value and raises ValueChanged, so three changes show the
			// blinker running.
			arrow.ValueChanged += delegate { changes++; };
			arrow.BlinkerRate = 20;
			arrow.BlinkerEnabled = true;
			Assert.True(PumpUntil(() => changes >= 3, 3000));
			arrow.BlinkerEnabled = false;
			bool value = arrow.Value.AsBoolean;
			int stopped = changes;
			// After stopping, no change may come within 150 ms, and the pixel must match whatever
			// value the blinker left.
			PumpUntil(() => false, 150);
			Assert.Equal(stopped, changes);
			Assert.Equal(value ? Color.Lime.ToArgb() : iColors.ToOffColor(Color.Lime).ToArgb(), PixelAt(arrow, 10, 12).ToArgb());
		}

		[Fact]
		public void ResizedLedArrowTakesItsHeadFromTheHeightAndItsBodyFromTheRest()
		{
			LedArrow arrow = BehindCheck.Create<LedArrow>();
			arrow.Size = new Size(100, 30);
			// The head takes the whole height and the body the rest of the width: 100 - 30 = 70,
			// and with two heads 100 - 2 * 20 = 60.
			Assert.Equal(30, arrow.Indicator.HeadSize);
			Assert.Equal(70, arrow.Indicator.BodyLength);
			arrow.Indicator.Style = LedArrowStyle.DualHead;
			arrow.Size = new Size(100, 20);
			Assert.Equal(20, arrow.Indicator.HeadSize);
			Assert.Equal(60, arrow.Indicator.BodyLength);
		}
		#endregion

		#region Panel
		[Fact]
		public void PanelShowsItsTitleAndTheBevelBelowIt()
		{
			Panel panel = BehindCheck.Create<Panel>();
			using (Bitmap bitmap = Paint(panel))
			{
				// The title text at the top left, inside the bevel's margin.
				Assert.Contains(Enumerable.Range(7, 60), x => Enumerable.Range(2, 20).Any(y => bitmap.GetPixel(x, y).GetBrightness() < 0.3));
				// The bevel frame: its top under the title and its bottom inside the panel.
				int[] frameRows = Enumerable.Range(2, 146).Where(y => bitmap.GetPixel(75, y).ToArgb() != panel.BackColor.ToArgb()).ToArray();
				Assert.True(frameRows.Length >= 2);
				Assert.InRange(frameRows.First(), 15, 40);
				Assert.InRange(frameRows.Last(), 130, 147);
			}
			panel.Title.Visible = false;
			using (Bitmap bitmap = Paint(panel))
				Assert.DoesNotContain(Enumerable.Range(7, 60), x => Enumerable.Range(2, 20).Any(y => bitmap.GetPixel(x, y).GetBrightness() < 0.3));
		}

		[Fact]
		public void PanelDesignerVerbOpensTheEditorAndReportsTheChange()
		{
			using (DesignSurface surface = new DesignSurface())
			{
				surface.BeginLoad(typeof(Form));
				IDesignerHost host = (IDesignerHost)surface.GetService(typeof(IDesignerHost));
				// Panel is licensed: on the design surface, with no key, it is refused.
				Exception refused = Assert.ThrowsAny<Exception>(() => host.CreateComponent(typeof(Panel)));
				Assert.IsType<LicenseException>(refused.InnerException ?? refused);

				Panel panel = BehindCheck.Create<Panel>();
				// Added to the surface's container under a name, the panel gets a designer from
				// the host.
				host.Container.Add(panel, "panel1");
				IDesigner designer = host.GetDesigner(panel);
				Assert.IsType<PanelDesigner>(designer);
				// Text is absent from Panel's properties as TypeDescriptor reports them on the
				// surface.
				Assert.Null(TypeDescriptor.GetProperties(panel)["Text"]);
				DesignerVerb verb = designer.Verbs.Cast<DesignerVerb>().Single();
				Assert.Equal("Editor (Custom)", verb.Text);

				int changed = 0;
				IComponentChangeService changes = (IComponentChangeService)host.GetService(typeof(IComponentChangeService));
				changes.ComponentChanged += delegate(object sender, ComponentChangedEventArgs e) { if (e.Component == panel) changed++; };
				object edited = null;
				// The test relies on verb.Invoke showing the window and returning only after it
				// closes. This timer, started before, ticks meanwhile: it takes the first open
				// EditorWindow, records its root page's value and clicks AcceptButton.
				System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
				timer.Interval = 100;
				timer.Tick += delegate
				{
					EditorWindow window = Application.OpenForms.OfType<EditorWindow>().FirstOrDefault();
					if (window == null) return;
					timer.Stop();
					edited = Page(Root(window)).Value;
					((Button)window.AcceptButton).PerformClick();
				};
				timer.Start();
				verb.Invoke();
				timer.Dispose();

				Assert.Same(panel, edited);
				// Accepting reports exactly one ComponentChanged for the panel through the host's
				// change service.
				Assert.Equal(1, changed);
			}
		}
		#endregion

		#region ImageDisplay
		[Fact]
		public void ImageDisplayShowsTheImageOfItsIndexAndAnimates()
		{
			ImageDisplay display = BehindCheck.Create<ImageDisplay>();
			display.ImageList = ThreeImages();
			// Index 1 is the Lime image. Unstretched, it covers (48, 48) but not (48, 8), which
			// stays the back colour; stretched, it covers both.
			display.ImageIndex = 1;
			using (Bitmap bitmap = Paint(display))
			{
				Assert.Equal(Color.Lime.ToArgb(), bitmap.GetPixel(48, 48).ToArgb());
				Assert.Equal(display.BackColor.ToArgb(), bitmap.GetPixel(48, 8).ToArgb());
			}
			display.Stretched = true;
			Assert.Equal(Color.Lime.ToArgb(), PixelAt(display, 48, 8).ToArgb());

			int changes = 0;
			display.ImageIndexChanged += delegate { changes++; };
			display.Animation.Interval = 20;
			display.Animation.On = true;
			// The animation steps from 1 to 2 and wraps to 0 after the third image, so two
			// ImageIndexChanged events are counted.
			Assert.True(PumpUntil(() => display.ImageIndex == 0, 3000));
			display.Animation.On = false;
			Assert.Equal(2, changes);
			Assert.Equal(Color.Red.ToArgb(), PixelAt(display, 48, 48).ToArgb());
		}
		#endregion

		#region Editor pages
		[Fact]
		public void TubePageStyleBoxListsEachStyleOnceAndSetsIt()
		{
			Pipe pipe = BehindCheck.Create<Pipe>();
			using (PipeTubeEditorPlugIn page = new PipeTubeEditorPlugIn())
			{
				page.Value = pipe.Tube;
				ComboBox style = Find<ComboBox>(page, "StyleComboBox");
				// The style box lists two entries, one per style, and choosing Flat writes
				// straight to the pipe's Tube.
				Assert.Equal(2, style.Items.Count);
				Assert.Equal(PipeTubeStyle.Raised, style.SelectedItem);
				style.SelectedItem = PipeTubeStyle.Flat;
				Assert.Equal(PipeTubeStyle.Flat, pipe.Tube.Style);
			}
		}
		#endregion
	}
}

/*
 * Drives the switch controls, the valve and a bare Stepper through simulated clicks, presses,
 * moves, releases, keys and wheel notches, then checks Value, the change events and the colours
 * drawn. The controls come from BehindCheck.Create and are driven through the shared TestSupport
 * helpers. Tests on held stepping shorten the repeater timings and wait with PumpUntil, so timed
 * steps can run between the press and the release. ColorCount and HasColor scan a rendering pixel
 * by pixel. The Stepper test calls IStepper directly with repeating turned off.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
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
	/// The switch family and the valve: drawing in their states, mouse, keys and wheel changing
	/// Value with ValueChanged, and stepping while held.
	/// </summary>
	public class SwitchTests
	{
		#region Helpers
		/// <summary>The number of different colours in part of the bitmap.</summary>
		private static int ColorCount(Bitmap bitmap, Rectangle part)
		{
			// Exact ARGB values are counted, so every blended edge pixel adds a colour; a count of
			// 1 means the area is one flat fill.
			HashSet<int> colors = new HashSet<int>();
			for (int y = part.Top; y < part.Bottom; y++)
				for (int x = part.Left; x < part.Right; x++)
					colors.Add(bitmap.GetPixel(x, y).ToArgb());
			return colors.Count;
		}

		private static bool HasColor(Bitmap bitmap, Color color)
		{
			for (int y = 0; y < bitmap.Height; y++)
				for (int x = 0; x < bitmap.Width; x++)
					if (bitmap.GetPixel(x, y).ToArgb() == color.ToArgb()) return true;
			return false;
		}
		#endregion

		#region SwitchLever
		[Fact]
		public void SwitchLever_ClickTogglesAndRaisesValueChanged()
		{
			SwitchLever lever = BehindCheck.Create<SwitchLever>();
			List<object> senders = new List<object>();
			List<bool> values = new List<bool>();
			lever.ValueChanged += delegate(object sender, ValueBooleanEventArgs e) { senders.Add(sender); values.Add(e.Value); };

			// Under the default mouse style, a click on the lower half and then one on the upper
			// half each toggle the lever. Each raises one event with the lever as sender and the
			// new value.
			Click(lever, 14, 42);
			Assert.True(lever.Value.AsBoolean);
			Click(lever, 14, 10);
			Assert.False(lever.Value.AsBoolean);
			Assert.Equal(new object[] { lever, lever }, senders);
			Assert.Equal(new[] { true, false }, values);
		}

		[Fact]
		public void SwitchLever_SpaceTogglesAndWheelSets()
		{
			SwitchLever lever = BehindCheck.Create<SwitchLever>();
			Key(lever, Keys.Space);
			Assert.True(lever.Value.AsBoolean);
			Key(lever, Keys.Space);
			Assert.False(lever.Value.AsBoolean);
			// A wheel notch up turns the lever on, and a notch down turns it off.
			Wheel(lever, 120);
			Assert.True(lever.Value.AsBoolean);
			Wheel(lever, -120);
			Assert.False(lever.Value.AsBoolean);
		}

		[Fact]
		public void SwitchLever_LeverPointsUpWhenOnAndDestinationIsTheOtherHalf()
		{
			SwitchLever lever = BehindCheck.Create<SwitchLever>();
			lever.UIControl.MouseControlStyle = MouseControlStyleSwitchLever.ClickDestination;
			Bitmap off = Paint(lever);

			// Off, the lever points down: a click on it does nothing, one on the upper half turns on.
			Click(lever, 14, 42);
			Assert.False(lever.Value.AsBoolean);
			Click(lever, 14, 10);
			Assert.True(lever.Value.AsBoolean);
			Bitmap on = Paint(lever);
			Rectangle top = new Rectangle(0, 0, lever.Width, 10);
			// The top 10 rows are one flat colour while the lever is off and show more than one
			// colour once it is on, because the lever then reaches up into them.
			Assert.Equal(1, ColorCount(off, top));
			Assert.True(ColorCount(on, top) > 1);

			// Dragging takes the lever from its own half into the other one, once however many
			// moves arrive before the next paint.
			lever.UIControl.MouseControlStyle = MouseControlStyleSwitchLever.DragToDestination;
			int changes = 0;
			lever.ValueChanged += delegate { changes++; };
			Paint(lever);
			Press(lever, 14, 10);
			for (int y = 37; y <= 42; y++) Move(lever, 14, y);
			// The lever is on, so it is pressed on the upper half and dragged down through six
			// rows in the lower half before release. It goes off with exactly one ValueChanged.
			Release(lever, 14, 42);
			Assert.False(lever.Value.AsBoolean);
			Assert.Equal(1, changes);
		}
		#endregion

		#region SwitchRocker
		[Fact]
		public void SwitchRocker_ClickWheelAndSpaceChangeValue()
		{
			SwitchRocker rocker = BehindCheck.Create<SwitchRocker>();
			int changes = 0;
			rocker.ValueChanged += delegate(object sender, ValueBooleanEventArgs e) { Assert.Same(rocker, sender); changes++; };

			// A click on the lower half turns the rocker on, Space turns it off, and a wheel notch
			// up turns it on again; all three raise events with the rocker as sender.
			Click(rocker, 14, 40);
			Assert.True(rocker.Value.AsBoolean);
			Key(rocker, Keys.Space);
			Assert.False(rocker.Value.AsBoolean);
			Wheel(rocker, 120);
			Assert.True(rocker.Value.AsBoolean);
			Assert.Equal(3, changes);
		}

		[Fact]
		public void SwitchRocker_IndicatorShowsTheStateColour()
		{
			SwitchRocker rocker = BehindCheck.Create<SwitchRocker>();
			rocker.Indicator.ColorInactiveAuto = false;
			// With ColorInactiveAuto off, the off indicator is exactly Red, so the off rendering
			// has Red and no Lime, and the on rendering the reverse.
			rocker.Indicator.ColorInactive = Color.Red;
			Bitmap off = Paint(rocker);
			Assert.True(HasColor(off, Color.Red));
			Assert.False(HasColor(off, Color.Lime));

			rocker.Value.AsBoolean = true;
			Bitmap on = Paint(rocker);
			Assert.True(HasColor(on, Color.Lime));
			Assert.False(HasColor(on, Color.Red));
		}

		[Fact]
		public void SwitchRocker_ClickDestinationTakesOnlyTheRaisedHalf()
		{
			SwitchRocker rocker = BehindCheck.Create<SwitchRocker>();
			rocker.UIControl.MouseControlStyle = MouseControlStyleSwitchRocker.ClickDestination;
			rocker.Value.AsBoolean = true;

			Click(rocker, 14, 12);
			Assert.True(rocker.Value.AsBoolean);
			Click(rocker, 14, 40);
			Assert.False(rocker.Value.AsBoolean);
			Click(rocker, 14, 40);
			// Starting on, a click on the upper half changes nothing, a click on the lower half
			// turns it off, and a second lower click leaves it off.
			Assert.False(rocker.Value.AsBoolean);
		}
		#endregion

		#region SwitchQuad
		[Fact]
		public void SwitchQuad_HeldArrowStepsItsValueUntilReleased()
		{
			SwitchQuad quad = BehindCheck.Create<SwitchQuad>();
			quad.StepperY.RepeaterInitialDelay = 100;
			// Short repeater timings make held stepping show up within the waits below.
			quad.StepperY.RepeaterInterval = 20;
			List<double> values = new List<double>();
			quad.ValueYChanged += delegate(object sender, ValueDoubleEventArgs e) { Assert.Same(quad, sender); values.Add(e.Value); };

			Paint(quad);
			Press(quad, quad.Width / 2, quad.Height / 6);
			// Pressing the top arrow steps ValueY once straight away, to 1, before any repeat.
			Assert.Equal(1, quad.ValueY.AsDouble);
			PumpUntil(() => quad.ValueY.AsDouble >= 4, 3000);
			Release(quad, quad.Width / 2, quad.Height / 6);
			double held = quad.ValueY.AsDouble;
			Assert.True(held >= 4);
			PumpUntil(() => false, 200);
			Assert.Equal(held, quad.ValueY.AsDouble);
			Assert.Equal(0, quad.ValueX.AsDouble);
			// After release a further wait adds no step and ValueX stays 0. Each step raised one
			// event carrying the new value, so the list runs 1, 2, ... up to held.
			Assert.Equal(Enumerable.Range(1, (int)held).Select(i => (double)i), values);
		}

		[Fact]
		public void SwitchQuad_EachArrowKeyAndWheelStepsItsAxis()
		{
			SwitchQuad quad = BehindCheck.Create<SwitchQuad>();
			int w = quad.Width;
			Click(quad, w * 5 / 6, w / 2);
			Click(quad, w * 5 / 6, w / 2);
			Click(quad, w / 6, w / 2);
			// Two clicks on the right arrow and one on the left leave ValueX at 1; the bottom
			// arrow then takes ValueY to -1. Clicks at the centre and at the corner change
			// neither.
			Assert.Equal(1, quad.ValueX.AsDouble);
			Click(quad, w / 2, w * 5 / 6);
			Assert.Equal(-1, quad.ValueY.AsDouble);
			Click(quad, w / 2, w / 2);
			Click(quad, 4, 4);
			Assert.Equal(1, quad.ValueX.AsDouble);
			Assert.Equal(-1, quad.ValueY.AsDouble);

			Key(quad, Keys.Up);
			Key(quad, Keys.Up);
			Key(quad, Keys.Left);
			// From Y = -1, two Up keys give 1; from X = 1, one Left key gives 0.
			Assert.Equal(1, quad.ValueY.AsDouble);
			Assert.Equal(0, quad.ValueX.AsDouble);

			quad.UIControl.MouseWheelEnabled = true;
			// The wheel only steps once MouseWheelEnabled is set; a notch down takes ValueY from 1
			// to 0.
			Wheel(quad, -120);
			Assert.Equal(0, quad.ValueY.AsDouble);

			// An arrow held while other keys go down and up steps only until an arrow is let go.
			PumpUntil(() => false, 150);
			quad.StepperY.RepeaterInitialDelay = 20;
			KeyDown(quad, Keys.Up);
			Key(quad, Keys.ShiftKey);
			Key(quad, Keys.Left);
			KeyUp(quad, Keys.Up);
			PumpUntil(() => false, 200);
			// Y ends one step up, at 1, and X stays at 0. No repeat carries on after Up is
			// released, despite the other keys pressed while it was held.
			Assert.Equal(1, quad.ValueY.AsDouble);
			Assert.Equal(0, quad.ValueX.AsDouble);
		}
		#endregion

		#region SwitchRocker3Way
		[Fact]
		public void SwitchRocker3Way_HeldHalfStepsValueUntilReleasedAnywhere()
		{
			SwitchRocker3Way rocker = BehindCheck.Create<SwitchRocker3Way>();
			rocker.Stepper.RepeaterInitialDelay = 100;
			rocker.Stepper.RepeaterInterval = 20;
			int changes = 0;
			rocker.ValueChanged += delegate(object sender, ValueDoubleEventArgs e) { Assert.Same(rocker, sender); changes++; };

			Paint(rocker);
			Press(rocker, 14, 12);
			// A press on the upper half sets State to Increasing until the release.
			Assert.Equal(DirectionState.Increasing, rocker.State);
			PumpUntil(() => rocker.Value.AsDouble >= 4, 3000);
			// Released over the other half: the stepping still ends.
			Release(rocker, 14, 40);
			double held = rocker.Value.AsDouble;
			Assert.True(held >= 4);
			PumpUntil(() => false, 200);
			Assert.Equal(held, rocker.Value.AsDouble);
			// The release over the lower half still ends the stepping. Each step adds 1 from 0, so
			// the event count equals the final value, and State returns to None.
			Assert.Equal((int)held, changes);
			Assert.Equal(DirectionState.None, rocker.State);

			Paint(rocker);
			Press(rocker, 14, 40);
			Release(rocker, 14, 40);
			// A short press and release on the lower half steps down once.
			Assert.Equal(held - 1, rocker.Value.AsDouble);
		}

		[Fact]
		public void SwitchRocker3Way_WheelNotchAndArrowKeyStepOnce()
		{
			SwitchRocker3Way rocker = BehindCheck.Create<SwitchRocker3Way>();
			Wheel(rocker, 120);
			Wheel(rocker, 120);
			Assert.Equal(2, rocker.Value.AsDouble);
			Wheel(rocker, -120);
			Assert.Equal(1, rocker.Value.AsDouble);
			Key(rocker, Keys.Down);
			Key(rocker, Keys.Down);
			Assert.Equal(-1, rocker.Value.AsDouble);
			// Each wheel notch or arrow key moves the value by one step, with Right counting
			// upward: from -1 it gives 0.
			Key(rocker, Keys.Right);
			Assert.Equal(0, rocker.Value.AsDouble);

			// An arrow held while another key goes down and up steps until the arrow is let go.
			rocker.Stepper.RepeaterInitialDelay = 20;
			KeyDown(rocker, Keys.Up);
			Key(rocker, Keys.ShiftKey);
			KeyUp(rocker, Keys.Up);
			PumpUntil(() => false, 200);
			// Up held while Shift goes down and up gives a single step, from 0 to 1.
			Assert.Equal(1, rocker.Value.AsDouble);
		}
		#endregion

		#region Valve
		[Fact]
		public void Valve_ClickOpensAndClosesAndHeadShowsIt()
		{
			Valve valve = BehindCheck.Create<Valve>();
			List<bool> values = new List<bool>();
			valve.ValueChanged += delegate(object sender, ValueBooleanEventArgs e) { Assert.Same(valve, sender); values.Add(e.Value); };
			// A closed valve draws Red.
			Assert.True(HasColor(Paint(valve), Color.Red));

			Click(valve, 28, 40);
			Assert.True(valve.Value.AsBoolean);
			Bitmap open = Paint(valve);
			Assert.True(HasColor(open, Color.Lime));
			Assert.False(HasColor(open, Color.Red));
			Click(valve, 28, 40);
			Assert.False(valve.Value.AsBoolean);
			Key(valve, Keys.Space);
			Wheel(valve, -120);
			// Space turns the valve on again and a wheel notch down turns it off, so the events
			// alternate four times.
			Assert.Equal(new[] { true, false, true, false }, values);
		}

		[Fact]
		public void Valve_ClickHeadTakesNoClickOnTheBody()
		{
			Valve valve = BehindCheck.Create<Valve>();
			valve.UIControl.MouseControlStyle = MouseControlStyleValve.ClickHead;
			Click(valve, 28, 40);
			Assert.False(valve.Value.AsBoolean);
			Click(valve, 28, 6);
			// Under ClickHead, a click on the body is ignored and one near the top opens the
			// valve.
			Assert.True(valve.Value.AsBoolean);
		}

		[Fact]
		public void ValveBody_FollowsTheHeadColour()
		{
			Valve valve = BehindCheck.Create<Valve>();
			valve.Body.ColorFollowHead = true;
			valve.Value.AsBoolean = true;
			Bitmap bitmap = Paint(valve);
			// With ColorFollowHead on, a body pixel takes the head's open colour, Lime.
			Assert.Equal(Color.Lime.ToArgb(), bitmap.GetPixel(8, 38).ToArgb());
		}
		#endregion

		#region Stepper
		[Fact]
		public void Stepper_StepsOnceByStepSizeEitherSpellingAndReversed()
		{
			Stepper stepper = new Stepper();
			IStepper steps = stepper;
			stepper.RepeaterEnabled = false;
			stepper.StepSize = 2.5;

			steps.StartStep(DirectionState.Increment);
			steps.StopStep(DirectionState.Increment);
			steps.StartStep(DirectionState.Increasing);
			steps.StopStep(DirectionState.Increasing);
			// With the repeater off, each StartStep moves once by StepSize. Increment and
			// Increasing both step up, so 0 becomes 5.
			Assert.Equal(5, stepper.Value.AsDouble);
			steps.StartStep(DirectionState.Null);
			// DirectionState.Null moves nothing.
			Assert.Equal(5, stepper.Value.AsDouble);

			stepper.Reversed = true;
			steps.StartStep(DirectionState.Increasing);
			steps.StopStep(DirectionState.None);
			Assert.Equal(2.5, stepper.Value.AsDouble);
			steps.StartStep(DirectionState.Decrement);
			// Reversed flips the direction: Increasing takes 5 down to 2.5, and Decrement takes it
			// back up to 5.
			Assert.Equal(5, stepper.Value.AsDouble);
			stepper.Dispose();
		}
		#endregion
	}
}

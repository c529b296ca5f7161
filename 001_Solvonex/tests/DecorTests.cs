/*
 * Tests three helpers: TextFormatDouble turning numbers into text by precision style, exponent,
 * units and date-time format; Animation stepping its frames and repainting its owner; and
 * UIInputCollection handing mouse presses, releases, keys and focus to the item whose Bounds hold
 * the point. Host and Item are small controls that count the calls these helpers make. Format pins
 * the culture so the decimal separator is fixed.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;

namespace Solvonex.Tests
{
	/// <summary>
	/// Text formatting, the animation timer and the routing of input to the items of a control.
	/// </summary>
	public class DecorTests
	{
		#region Test objects
		private class Host : ControlBase
		{
			public Animation Animation;
			public int Invalidations;
			public Host() { DoCreate(); }
			protected override void CreateObjects()
			{
				Animation = new Animation();
				AddSubClass(Animation);
			}
			protected override void OnInvalidated(InvalidateEventArgs e)
			{
				// Counts each repaint request so the animation test can compare counts before and
				// after its ticks.
				Invalidations++;
				base.OnInvalidated(e);
			}
		}

		private class Item : SubClassBase
		{
			public int Ups, Clicks, Keys;
			/// <summary>
			/// DoCreate runs before Bounds is set, so the bounds given here are kept.
			/// </summary>
			public Item(Rectangle bounds) { DoCreate(); Bounds = bounds; }
			public bool HasFocus { get { return Focused; } }
			public bool Pressed { get { return IsMouseActive; } }
			protected override void InternalOnMouseLeft(MouseEventArgs e, bool shouldFocus)
			{
				// A press marks the item active, and it takes the focus only when the collection
				// asks it to.
				IsMouseActive = true;
				if (shouldFocus) Focus();
			}
			protected override void InternalOnMouseUp(MouseEventArgs e)
			{
				Ups++;
				// A release counts as a click only after a press on this item and only inside its
				// bounds.
				if (IsMouseActive && Bounds.Contains(e.X, e.Y)) Clicks++;
			}
			protected override void InternalOnKeyDown(KeyEventArgs e)
			{
				Keys++;
			}
		}

		private static string Format(double value, PrecisionStyle precisionStyle, int precision, TextFormatDoubleStyle style)
		{
			CultureInfo culture = Thread.CurrentThread.CurrentCulture;
			// The invariant culture makes the decimal separator a period; finally restores the
			// caller's culture even if GetText throws.
			Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture;
			try
			{
				TextFormatDouble format = new TextFormatDouble();
				format.PrecisionStyle = precisionStyle;
				format.Precision = precision;
				format.Style = style;
				return format.GetText(value);
			}
			finally
			{
				Thread.CurrentThread.CurrentCulture = culture;
			}
		}
		#endregion

		#region TextFormatDouble
		[Theory]
		[InlineData(3.1, PrecisionStyle.FixedDecimalPoints, 3, "3.100")]
		// Significant digits keep every whole digit, and count again after rounding carries.
		[InlineData(12345.6, PrecisionStyle.SignificantDigits, 3, "12346")]
		[InlineData(9.996, PrecisionStyle.SignificantDigits, 3, "10.0")]
		[InlineData(3.1, PrecisionStyle.Automatic, 2, "3.1")]
		public void GetText_FollowsPrecisionStyle(double value, PrecisionStyle style, int precision, string expected)
		{
			Assert.Equal(expected, Format(value, style, precision, TextFormatDoubleStyle.NoScientific));
		}

		[Fact]
		public void GetText_ScientificAndUnits()
		{
			// With a fixed style, the precision sets the mantissa's decimal places; with
			// significant digits, 4 gives 1.235.
			Assert.Equal("1.23E+04", Format(12345.6, PrecisionStyle.FixedDecimalPoints, 2, TextFormatDoubleStyle.Scientific));
			Assert.Equal("1.235E+04", Format(12345.6, PrecisionStyle.SignificantDigits, 4, TextFormatDoubleStyle.Scientific));

			TextFormatDouble format = new TextFormatDouble();
			format.PrecisionStyle = PrecisionStyle.FixedDecimalPoints;
			format.Precision = 0;
			format.UnitsText = " Hz";
			// Precision 0 rounds 50.2 to 50, and the units text is appended as given, leading
			// space included.
			Assert.Equal("50 Hz", format.GetText(50.2));
		}

		[Fact]
		public void GetText_TimeShowsTheOADate()
		{
			TextFormatDouble format = new TextFormatDouble();
			format.Style = TextFormatDoubleStyle.Time;
			format.DateTimeFormat = "HH:mm:ss";
			Assert.Equal("13:05:09", format.GetText(new DateTime(2020, 1, 2, 13, 5, 9).ToOADate()));
		}
		#endregion

		#region Animation
		[Fact]
		public void Animation_StepsRoundTheFramesAndRaisesFrameChanged()
		{
			Animation animation = new Animation();
			IAnimation frames = animation;
			// With three frames, ticks go 0 to 1 to 2 and back to 0, each raising FrameChanged; in
			// reverse, one tick from 0 wraps to 2.
			frames.FrameCount = 3;
			int changes = 0;
			animation.FrameChanged += delegate { changes++; };

			Tick(animation);
			Assert.Equal(1, frames.FrameNumber);
			Tick(animation);
			Tick(animation);
			Assert.Equal(0, frames.FrameNumber);
			Assert.Equal(3, changes);

			animation.Direction = FrameDirection.Reverse;
			Tick(animation);
			Assert.Equal(2, frames.FrameNumber);
			animation.Dispose();
		}

		[Fact]
		public void Animation_RepaintsItsOwnerOnEveryFrame()
		{
			using (Host host = new Host())
			{
				// In Windows Forms, Invalidate does nothing until the control has a handle, so the
				// handle is created first.
				host.CreateControl();
				((IAnimation)host.Animation).FrameCount = 4;
				int before = host.Invalidations;
				Tick(host.Animation);
				Tick(host.Animation);
				Assert.Equal(before + 2, host.Invalidations);
				host.Animation.Dispose();
			}
		}
		#endregion

		#region UIInputCollection
		[Fact]
		public void UIInputCollection_RoutesAClickToTheItemUnderThePoint()
		{
			Item left = new Item(new Rectangle(0, 0, 50, 20));
			Item right = new Item(new Rectangle(50, 0, 50, 20));
			// A null owner lets the collection be driven directly, without a control.
			UIInputCollection inputs = new UIInputCollection(null);
			inputs.Add(left);
			inputs.Add(right);

			// x = 70 falls in the right item (50 to 100), which is pressed and focused.
			inputs.MouseLeft(Mouse(70, 10));
			Assert.True(right.Pressed);
			Assert.True(right.HasFocus);
			// The release at (72, 12) is still inside the right item, so it counts a click; the
			// left item gets no release at all.
			inputs.MouseUp(Mouse(72, 12));

			Assert.Equal(1, right.Clicks);
			Assert.False(right.Pressed);
			Assert.Equal(0, left.Ups);

			// Keys go to the item that has the focus.
			inputs.KeyDown(new KeyEventArgs(System.Windows.Forms.Keys.Space));
			Assert.Equal(1, right.Keys);
			Assert.Equal(0, left.Keys);

			// Clicking the other item moves the focus.
			inputs.MouseLeft(Mouse(10, 10));
			inputs.MouseUp(Mouse(10, 10));
			Assert.True(left.HasFocus);
			Assert.False(right.HasFocus);
			Assert.Equal(1, left.Clicks);
		}

		[Fact]
		public void UIInputCollection_MissesAndFocus()
		{
			Item item = new Item(new Rectangle(0, 0, 50, 20));
			UIInputCollection inputs = new UIInputCollection(null);
			inputs.Add(item);

			// x = 80 lies outside the only item (0 to 50), so no item gets the release.
			inputs.MouseLeft(Mouse(80, 10));
			inputs.MouseUp(Mouse(80, 10));
			Assert.Equal(0, item.Ups);

			// Focus given to the collection passes to its item; losing it takes it away.
			inputs.GotFocus(EventArgs.Empty);
			Assert.True(item.HasFocus);
			inputs.LostFocus(EventArgs.Empty);
			Assert.False(item.HasFocus);

			// Once removed, the item no longer receives keys.
			inputs.Remove(item);
			inputs.KeyDown(new KeyEventArgs(System.Windows.Forms.Keys.Space));
			Assert.Equal(0, item.Keys);
		}
		#endregion
	}
}

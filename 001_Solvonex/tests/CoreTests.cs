/*
 * Tests that a small control, Probe, built from the base classes, passes on changes from nested
 * sub-objects, keeps the defaults its owner sets, raises events for its collection and runs its
 * loading steps in order. Probe holds a Branch that holds a Leaf, plus a LeafCollection, and
 * records every change its PropertyChangedHook sees so the tests can read the last sender and
 * name. The last two tests paint a Tank and a ClockAnalog and check that the pixels follow the
 * value.
 */
using System;
using System.Collections;
using System.Drawing;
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
	/// The runtime object model: defaults, change notification, collections and loading, and the
	/// first controls built on it (Tank, ClockAnalog) painting what their values say.
	/// </summary>
	public class CoreTests
	{
		#region Test objects
		private class Leaf : SubClassBase
		{
			private int m_Number;
			public Leaf() { DoCreate(); }
			public int Number
			{
				get { return m_Number; }
				set
				{
					// Called on every set, before the equality check, so the 5 that
					// Probe.SetDefaults sets becomes the value that ShouldSerialize and
					// ResetToDefault compare with, as OwnerDefaults_CountAsChildDefaults_AndReset
					// checks.
					PropertyUpdateDefault("Number", value);
					// Setting the same number again raises no change.
					if (m_Number != value)
					{
						m_Number = value;
						DoPropertyChange(this, "Number");
					}
				}
			}
		}

		private class Branch : SubClassBase
		{
			public Leaf Leaf;
			public Branch() { DoCreate(); }
			protected override void CreateObjects()
			{
				Leaf = new Leaf();
				// Registering the Leaf as a sub-object lets its change reach Probe's hook two
				// levels up with the Leaf itself as sender.
				AddSubClass(Leaf);
			}
		}

		private class LeafCollection : Solvonex.Classes.CollectionBase
		{
			public LeafCollection(IComponentBase owner) : base(owner) { }
			/// <summary>
			/// Both members go through List, so items added through IList are handled the same way
			/// as items added here.
			/// </summary>
			public Leaf this[int index] { get { return (Leaf)List[index]; } set { List[index] = value; } }
			public int Add(Leaf leaf) { return List.Add(leaf); }
		}

		private class Probe : ControlBase
		{
			public Branch Branch;
			public LeafCollection Leaves;
			public ArrayList Changes = new ArrayList();
			public int LoadedCount;
			public Probe() { DoCreate(); }
			protected override void CreateObjects()
			{
				Branch = new Branch();
				AddSubClass(Branch);
				// The collection is given the control as owner rather than passed to AddSubClass;
				// its changes still reach the hook, with the collection as sender.
				Leaves = new LeafCollection(this);
			}
			protected override void SetDefaults()
			{
				base.SetDefaults();
				// Runs after base.SetDefaults and sets a value two levels down, which the default
				// test then expects ShouldSerialize to treat as the default.
				Branch.Leaf.Number = 5;
			}
			protected override void PropertyChangedHook(object sender, string propertyName)
			{
				// Each entry is a {sender, propertyName} pair; the tests read the last one.
				Changes.Add(new object[] { sender, propertyName });
				base.PropertyChangedHook(sender, propertyName);
			}
			protected override void Loaded() { LoadedCount++; }
			public bool IsLoading { get { return Loading; } }
			public void Throw(string message) { ThrowStreamingSafeException(message); }
		}
		#endregion

		[Fact]
		public void Grandchild_Change_ReachesHookWithOriginalSender()
		{
			using (Probe probe = new Probe())
			{
				probe.Branch.Leaf.Number = 7;
				object[] last = (object[])probe.Changes[probe.Changes.Count - 1];
				Assert.Same(probe.Branch.Leaf, last[0]);
				Assert.Equal("Number", last[1]);
			}
		}

		[Fact]
		public void OwnerDefaults_CountAsChildDefaults_AndReset()
		{
			using (Probe probe = new Probe())
			{
				// 5 was set by the control's SetDefaults, two levels down.
				Assert.False(probe.Branch.ShouldSerialize());
				probe.Branch.Leaf.Number = 6;
				Assert.True(probe.Branch.ShouldSerialize());
				probe.Branch.ResetToDefault();
				Assert.Equal(5, probe.Branch.Leaf.Number);
				Assert.False(probe.Branch.ShouldSerialize());
			}
		}

		[Fact]
		public void Collection_AddRemoveClear_RaiseEventsAndWireItems()
		{
			using (Probe probe = new Probe())
			{
				ArrayList added = new ArrayList();
				ArrayList removed = new ArrayList();
				int changed = 0;
				probe.Leaves.ObjectAdded += delegate (object s, ObjectEventArgs e) { added.Add(e.Object); };
				probe.Leaves.ObjectRemoved += delegate (object s, ObjectEventArgs e) { removed.Add(e.Object); };
				probe.Leaves.Changed += delegate { changed++; };

				Leaf a = new Leaf(), b = new Leaf(), c = new Leaf(), d = new Leaf();
				probe.Leaves.Add(a);
				((IList)probe.Leaves).Add(b);
				((IList)probe.Leaves).Add(c);
				Assert.Equal(new object[] { a, b, c }, added.ToArray());
				Assert.Same(probe.Leaves, ((object[])probe.Changes[probe.Changes.Count - 1])[0]);

				// An item put in through IList reports its changes to the control.
				b.Number = 9;
				Assert.Same(b, ((object[])probe.Changes[probe.Changes.Count - 1])[0]);

				probe.Leaves[0] = d;
				// Replacing index 0 removes a, so removed holds only a.
				Assert.Equal(new object[] { a }, removed.ToArray());
				((IList)probe.Leaves).Remove(b);
				probe.Leaves.Clear();
				// b leaves through IList.Remove, then Clear removes d and c in list order.
				Assert.Equal(new object[] { a, b, d, c }, removed.ToArray());
				// Six Changed events: three adds, one replace, one remove and one clear.
				Assert.Equal(6, changed);

				// A removed item no longer reports to the control.
				int count = probe.Changes.Count;
				b.Number = 10;
				Assert.Equal(count, probe.Changes.Count);
			}
		}

		[Fact]
		public void LoadingEnd_CallsLoaded_AndExceptionsWaitForLoading()
		{
			using (Probe probe = new Probe())
			{
				probe.LoadingBegin();
				Assert.True(probe.IsLoading);
				// While loading, the exception is held back and Loaded has not run yet.
				probe.Throw("out of range");
				Assert.Equal(0, probe.LoadedCount);
				probe.LoadingEnd();
				Assert.False(probe.IsLoading);
				Assert.Equal(1, probe.LoadedCount);
				// Once loading has ended, the same call throws at once.
				Assert.Throws<ArgumentException>(() => probe.Throw("out of range"));
			}
		}

		[Fact]
		public void Tank_FillFollowsValueAndScaleRange()
		{
			using (Tank tank = BehindCheck.Create<Tank>())
			{
				tank.Pointer.Style = PointerStyleTank.Bar;
				tank.Value.AsDouble = 50;
				// The private fill drawer is read through reflection so its rectangle can be
				// compared directly.
				ScaleDrawFill fill = (ScaleDrawFill)Get(tank, "m_ScaleDraw");

				Paint(tank).Dispose();
				Rectangle half = fill.GetFillRectangle(tank.Value.AsDouble);
				// At 50 on the default 0..100 range the fill starts at the bottom of the drawing
				// area.
				Assert.Equal(fill.Rectangle.Bottom, half.Bottom);

				tank.Value.AsDouble = 75;
				Paint(tank).Dispose();
				Rectangle higher = fill.GetFillRectangle(tank.Value.AsDouble);
				Assert.True(higher.Top < half.Top);

				// With the range moved up to 50..150, 100 sits where 50 sat on 0..100.
				tank.ScaleRange.Min = 50;
				// 100 is halfway along 50..150, just as 50 was along 0..100, so the rectangle must
				// match half exactly.
				tank.Value.AsDouble = 100;
				using (Bitmap bitmap = Paint(tank))
				{
					Rectangle moved = fill.GetFillRectangle(tank.Value.AsDouble);
					Assert.Equal(half, moved);
					// The bar is filled in ForeColor below the split and BackColor above it.
					int x = bitmap.Width / 2;
					Assert.Equal(Color.Blue.ToArgb(), bitmap.GetPixel(x, moved.Top + 4).ToArgb());
					Assert.Equal(Color.Black.ToArgb(), bitmap.GetPixel(x, moved.Top - 4).ToArgb());
				}
			}
		}

		[Fact]
		public void ClockAnalog_HandsShowTheValue()
		{
			using (ClockAnalog clock = BehindCheck.Create<ClockAnalog>())
			{
				// Turned off so that the hands show the time set below.
				clock.AutoUpdate = false;
				clock.HourHandColor = Color.Red;
				clock.Value.AsDateTime = new DateTime(2000, 1, 1, 3, 0, 0);
				int threeLeft, threeRight, nineLeft, nineRight;
				using (Bitmap bitmap = Paint(clock)) CountRed(bitmap, out threeLeft, out threeRight);
				clock.Value.AsDateTime = new DateTime(2000, 1, 1, 9, 0, 0);
				using (Bitmap bitmap = Paint(clock)) CountRed(bitmap, out nineLeft, out nineRight);

				// At 3 o'clock the hour hand points right, at 9 o'clock left.
				Assert.True(threeRight > 3 * threeLeft + 10);
				Assert.True(nineLeft > 3 * nineRight + 10);
			}
		}

		/// <summary>
		/// Counts the red pixels of the hour hand left and right of the centre, outside the pivot.
		/// </summary>
		private static void CountRed(Bitmap bitmap, out int left, out int right)
		{
			left = 0;
			right = 0;
			int cx = bitmap.Width / 2;
			for (int y = 0; y < bitmap.Height; y++)
				for (int x = 0; x < bitmap.Width; x++)
				{
					Color c = bitmap.GetPixel(x, y);
					// A pixel counts as red when R exceeds both G and B by more than 50.
					if (c.R > c.G + 50 && c.R > c.B + 50)
					{
						// Columns within 8 pixels of the centre are skipped, since the pivot lies
						// there on both sides.
						if (x < cx - 8) left++;
						else if (x > cx + 8) right++;
					}
				}
		}
	}
}

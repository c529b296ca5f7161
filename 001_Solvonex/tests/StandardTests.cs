/*
 * Builds a form with one of each Standard control and a MatrixLeds, each configured between
 * LoadingBegin and LoadingEnd, then checks the text, pixels and Value each control ends up with.
 * Every test except the editor one creates its own MainForm and calls Show before asserting, so
 * the inner text boxes and combo box hold their formatted text by then. Paint renders a control
 * into a bitmap. Click drives the protected mouse handlers. DarkColumns reduces a rendering to the
 * columns that hold ink, so text width can be compared without measuring fonts.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Instrumentation.Standard;
using Solvonex.Types;
using Xunit;

namespace Solvonex.Tests
{
	/// <summary>
	/// The Standard controls and MatrixLeds on a form set up as the host program's Main tab does
	/// (LoadingBegin ... LoadingEnd, the LEDs added before the column count is set).
	/// </summary>
	public class StandardTests
	{
		#region Test form
		/// <summary>
		/// The controls are public fields, created when the form is constructed, so each test
		/// reaches them directly.
		/// </summary>
		private class MainForm : Form
		{
			public DisplayString DisplayStringInputA = new DisplayString();
			public DisplayDouble DisplayDoubleInputA = new DisplayDouble();
			public Led LedComm = new Led();
			public MatrixLeds MatrixLedsOutputStatus = BehindCheck.Create<MatrixLeds>();
			public EditDouble EditDoubleAvgPeriod = new EditDouble();
			public EditString EditStringUnits = new EditString();
			public ModeComboBox ModeComboBoxDirection = new ModeComboBox();
			public SwitchPanel SwitchPanelVerifyMode = new SwitchPanel();
			public SwitchLed SwitchLedDig1 = new SwitchLed();

			public MainForm()
			{
				// Nothing else happens between a control's LoadingBegin and LoadingEnd; a new
				// property set here belongs inside that control's pair.
				DisplayStringInputA.LoadingBegin();
				DisplayStringInputA.Location = new Point(271, 69);
				DisplayStringInputA.Size = new Size(345, 35);
				DisplayStringInputA.Value.AsString = "LOW";
				// DisplayStringInputA has the same location and size as DisplayDoubleInputA, and
				// it is hidden so only the number shows in that rectangle.
				DisplayStringInputA.Visible = false;
				DisplayStringInputA.LoadingEnd();

				DisplayDoubleInputA.LoadingBegin();
				DisplayDoubleInputA.BackColor = Color.White;
				DisplayDoubleInputA.ForeColor = Color.Black;
				DisplayDoubleInputA.Location = new Point(271, 69);
				DisplayDoubleInputA.Size = new Size(345, 35);
				DisplayDoubleInputA.TextFormatting.PrecisionStyle = PrecisionStyle.FixedDecimalPoints;
				// Near alignment with fixed decimals is what StandardControlsShowTheirValues
				// relies on: the digits start at the left edge, so a short number stays inside the
				// first 100 columns.
				DisplayDoubleInputA.TextLayout.AlignmentHorizontal.Style = StringAlignment.Near;
				DisplayDoubleInputA.UpdateFrameRate = 50;
				DisplayDoubleInputA.LoadingEnd();

				LedComm.LoadingBegin();
				LedComm.Location = new Point(119, 101);
				LedComm.LoadingEnd();

				MatrixLedsOutputStatus.LoadingBegin();
				// The five LEDs are added in this order before ColCount is set;
				// MatrixLedsKeepsFiveLabelledLedsInOneColumn expects the same texts, with row
				// indexes 0 to 4, all in column 0.
				foreach (string text in new[] { "Alarm", "Dig. 1", "Dig. 2", "Relay 1", "Relay 2" })
				{
					MatrixLed led = new MatrixLed();
					led.ColorActive = Color.FromArgb(255, 0, 0);
					led.ColorInactive = Color.FromArgb(0, 192, 0);
					// With ColorInactiveAuto off, the inactive colour stays exactly (0, 192, 0),
					// which the pixel check compares against.
					led.ColorInactiveAuto = false;
					led.Text = text;
					MatrixLedsOutputStatus.Leds.Add(led);
				}
				MatrixLedsOutputStatus.Location = new Point(640, 69);
				MatrixLedsOutputStatus.MatrixSettings.ColCount = 1;
				MatrixLedsOutputStatus.MatrixSettings.ColWidth = 62;
				MatrixLedsOutputStatus.MatrixSettings.RowHeight = 31;
				// The height fits five 31 pixel rows with a 2 pixel gap between each pair: 5 * 31
				// + 4 * 2 = 163.
				MatrixLedsOutputStatus.Size = new Size(62, 163);
				MatrixLedsOutputStatus.LoadingEnd();

				EditDoubleAvgPeriod.LoadingBegin();
				EditDoubleAvgPeriod.Location = new Point(16, 240);
				EditDoubleAvgPeriod.TabIndex = 0;
				EditDoubleAvgPeriod.TextFormatting.Precision = 2;
				EditDoubleAvgPeriod.TextFormatting.PrecisionStyle = PrecisionStyle.FixedDecimalPoints;
				EditDoubleAvgPeriod.TextFormatting.UnitsText = " seconds";
				EditDoubleAvgPeriod.Value.AsDouble = 0.1;
				// Precision 2 shows 0.1 as "0.10 seconds". Max 100 is the limit that turns a typed
				// 250 into 100 in EditDoubleTakesTypedNumberOnTab.
				EditDoubleAvgPeriod.Value.Max = 100;
				EditDoubleAvgPeriod.LoadingEnd();

				EditStringUnits.LoadingBegin();
				EditStringUnits.Location = new Point(136, 240);
				EditStringUnits.MaxLength = 10;
				EditStringUnits.TabIndex = 1;
				EditStringUnits.Value.AsString = "rpm";
				EditStringUnits.LoadingEnd();

				ModeComboBoxDirection.LoadingBegin();
				foreach (string text in new[] { "None", "Direction Bit High", "Direction Bit Low" })
				{
					ModeComboBoxItem item = new ModeComboBoxItem();
					item.Text = text;
					// Each item's Value is the item count at the moment it is added, so the values
					// are 0, 1, 2 and match the indexes. Value 2 therefore shows "Direction Bit
					// Low".
					item.Value = ModeComboBoxDirection.Items.Count;
					ModeComboBoxDirection.Items.Add(item);
				}
				ModeComboBoxDirection.Location = new Point(256, 240);
				ModeComboBoxDirection.TabIndex = 2;
				ModeComboBoxDirection.LoadingEnd();

				SwitchPanelVerifyMode.LoadingBegin();
				SwitchPanelVerifyMode.Location = new Point(400, 200);
				// Two positions, so clicks move Value between 0 and 1.
				SwitchPanelVerifyMode.Panel.PositionCount = 2;
				SwitchPanelVerifyMode.Panel.PositionText1 = "Off";
				SwitchPanelVerifyMode.Panel.PositionText2 = "On";
				SwitchPanelVerifyMode.LoadingEnd();

				SwitchLedDig1.LoadingBegin();
				SwitchLedDig1.Location = new Point(480, 220);
				SwitchLedDig1.Text = "OFF";
				SwitchLedDig1.LoadingEnd();

				TabControl tabs = new TabControl();
				TabPage main = new TabPage("Main");
				tabs.Dock = DockStyle.Fill;
				main.Controls.AddRange(new Control[] { DisplayStringInputA, DisplayDoubleInputA, LedComm, MatrixLedsOutputStatus, EditDoubleAvgPeriod, EditStringUnits, ModeComboBoxDirection, SwitchPanelVerifyMode, SwitchLedDig1 });
				tabs.TabPages.Add(main);
				Controls.Add(tabs);
				ClientSize = new Size(968, 328);
			}
		}
		#endregion

		private static Bitmap Paint(Control control)
		{
			// Renders at the control's current size; the caller owns and disposes the bitmap.
			Bitmap bitmap = new Bitmap(control.Width, control.Height);
			control.DrawToBitmap(bitmap, new Rectangle(0, 0, control.Width, control.Height));
			return bitmap;
		}

		/// <summary>Clicks the control with the left mouse button at (x, y).</summary>
		private static void Click(Control control, int x, int y)
		{
			MouseEventArgs e = new MouseEventArgs(MouseButtons.Left, 1, x, y, 0);
			// OnMouseDown and OnMouseUp are protected on Control, so they are reached by
			// reflection. Both get the same arguments, so press and release land on one point with
			// no mouse message or capture involved.
			typeof(Control).GetMethod("OnMouseDown", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(control, new object[] { e });
			typeof(Control).GetMethod("OnMouseUp", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(control, new object[] { e });
		}

		/// <summary>The columns of the bitmap in which some pixel is dark.</summary>
		private static int[] DarkColumns(Bitmap bitmap)
		{
			// A column counts as dark when any of its pixels has HSL brightness under 0.5. The
			// columns come out in ascending order, so Max gives the right-most inked column.
			return Enumerable.Range(0, bitmap.Width).Where(x => Enumerable.Range(0, bitmap.Height).Any(y => bitmap.GetPixel(x, y).GetBrightness() < 0.5)).ToArray();
		}

		[Fact]
		public void StandardControlsShowTheirValues()
		{
			using (MainForm form = new MainForm())
			{
				form.Show();
				// Controls[0] is the inner editor; its text carries the precision and the units
				// suffix.
				Assert.Equal("0.10 seconds", form.EditDoubleAvgPeriod.Controls[0].Text);
				Assert.Equal("rpm", form.EditStringUnits.Controls[0].Text);
				Assert.Equal("None", form.ModeComboBoxDirection.Controls[0].Text);
				// Setting Value in code also updates the shown item text.
				form.ModeComboBoxDirection.Value.AsInteger = 2;
				Assert.Equal("Direction Bit Low", form.ModeComboBoxDirection.Controls[0].Text);

				// The number is drawn from the left (Near) and grows with its digits.
				form.DisplayDoubleInputA.Value.AsDouble = 1.5;
				int[] shortText;
				using (Bitmap bitmap = Paint(form.DisplayDoubleInputA)) shortText = DarkColumns(bitmap);
				form.DisplayDoubleInputA.Value.AsDouble = 12345.5;
				int[] longText;
				using (Bitmap bitmap = Paint(form.DisplayDoubleInputA)) longText = DarkColumns(bitmap);
				Assert.NotEmpty(shortText);
				Assert.True(shortText.Max() < 100);
				// The longer number reaches further right than the short one, since both start
				// from the left.
				Assert.True(longText.Max() > shortText.Max());

				Led led = form.LedComm;
				// Off, the centre pixel is the colour iColors.ToOffColor derives from Lime; once
				// Value is true, it is Lime itself.
				using (Bitmap bitmap = Paint(led)) Assert.Equal(iColors.ToOffColor(Color.Lime).ToArgb(), bitmap.GetPixel(led.Width / 2, led.Height / 2).ToArgb());
				led.Value.AsBoolean = true;
				using (Bitmap bitmap = Paint(led)) Assert.Equal(Color.Lime.ToArgb(), bitmap.GetPixel(led.Width / 2, led.Height / 2).ToArgb());
			}
		}

		[Fact]
		public void EditDoubleTakesTypedNumberOnTab()
		{
			using (MainForm form = new MainForm())
			{
				form.Show();
				EditDouble edit = form.EditDoubleAvgPeriod;
				TextBox box = (TextBox)edit.Controls[0];
				int changes = 0;
				edit.ValueChanged += delegate { changes++; };

				edit.Focus();
				// Focusing the edit control puts focus in its inner text box.
				Assert.True(box.Focused);
				box.Text = "12.5";
				// SelectNextControl leaves the box as a Tab would, which is when the typed text is
				// taken. 12.5 is accepted, raises ValueChanged once, and is shown back as "12.50
				// seconds".
				form.SelectNextControl(box, true, true, true, true);
				Assert.Equal(12.5, edit.Value.AsDouble);
				Assert.Equal(1, changes);
				Assert.Equal("12.50 seconds", box.Text);

				box.Focus();
				box.Text = "abc";
				// Text that is not a number is dropped: Value stays 12.5, no event is raised, and
				// the box shows the old formatted value again.
				form.SelectNextControl(box, true, true, true, true);
				Assert.Equal(12.5, edit.Value.AsDouble);
				Assert.Equal("12.50 seconds", box.Text);

				box.Focus();
				box.Text = "250 seconds";
				// Text ending in the units suffix is still read. 250 is above Max 100, so it is
				// held to 100, and that counts as one change.
				form.SelectNextControl(box, true, true, true, true);
				Assert.Equal(100, edit.Value.AsDouble);
				Assert.Equal(2, changes);

				// A change made in code raises ValueChanged too and reformats the box.
				edit.Value.AsDouble = 3;
				Assert.Equal(3, changes);
				Assert.Equal("3.00 seconds", box.Text);
			}
		}

		[Fact]
		public void ModeComboBoxSelectionGivesItemValue()
		{
			using (MainForm form = new MainForm())
			{
				form.Show();
				ModeComboBox mode = form.ModeComboBoxDirection;
				int changes = 0;
				mode.ValueChanged += delegate { changes++; };
				((System.Windows.Forms.ComboBox)mode.Controls[0]).SelectedIndex = 1;
				// Selecting index 1 in the inner ComboBox sets Value to that item's Value, 1, with
				// exactly one event.
				Assert.Equal(1, mode.Value.AsInteger);
				Assert.Equal(1, changes);
			}
		}

		[Fact]
		public void SwitchesToggleOnClick()
		{
			using (MainForm form = new MainForm())
			{
				form.Show();
				SwitchPanel panel = form.SwitchPanelVerifyMode;
				int changes = 0;
				panel.ValueChanged += delegate { changes++; };
				// Two clicks at the same point take the panel to position 1 and back to 0, and
				// each raises ValueChanged.
				Click(panel, 10, 10);
				Assert.Equal(1, panel.Value.AsInteger);
				Click(panel, 10, 10);
				Assert.Equal(0, panel.Value.AsInteger);
				Assert.Equal(2, changes);

				SwitchLed led = form.SwitchLedDig1;
				// The SwitchLed flips its boolean Value on each click.
				Click(led, 10, 10);
				Assert.True(led.Value.AsBoolean);
				Click(led, 10, 10);
				Assert.False(led.Value.AsBoolean);
			}
		}

		[Fact]
		public void MatrixLedsKeepsFiveLabelledLedsInOneColumn()
		{
			using (MainForm form = new MainForm())
			{
				form.Show();
				MatrixLeds leds = form.MatrixLedsOutputStatus;
				Assert.Equal(new[] { "Alarm", "Dig. 1", "Dig. 2", "Relay 1", "Relay 2" }, leds.Leds.Cast<MatrixLed>().Select(l => l.Text).ToArray());
				Assert.Equal(new[] { 0, 1, 2, 3, 4 }, leds.Leds.Cast<MatrixLed>().Select(l => l.RowIndex).ToArray());
				Assert.True(leds.Leds.Cast<MatrixLed>().All(l => l.ColIndex == 0));

				leds.Leds[2].Value = true;
				using (Bitmap bitmap = Paint(leds))
				{
					// Each 31 pixel row is followed by a 2 pixel gap; the corner of a cell is clear
					// of its centred text.
					for (int row = 0; row < 5; row++)
					{
						Color expected = row == 2 ? Color.FromArgb(255, 0, 0) : Color.FromArgb(0, 192, 0);
						// The pixel 3 in and 3 down from each cell's corner is clear of the
						// centred label. Rows start every 33 pixels (31 plus the 2 pixel gap), so
						// for row 2 it is y = 69, the one cell drawn in the active red.
						Assert.Equal(expected.ToArgb(), bitmap.GetPixel(3, row * 33 + 3).ToArgb());
					}
				}
			}
		}

		[Fact]
		public void MatrixLedsEditorWindowHasItsPages()
		{
			using (MainForm form = new MainForm())
			using (EditorWindow window = new EditorWindow(form.MatrixLedsOutputStatus))
			{
				window.Show();
				// The tree has one root for the control. Its children are the pages, in the order
				// Leds, Matrix Settings, Border, and each node's Tag is a PlugInStandard whose
				// Value is the object that page edits.
				TreeNode root = window.Controls.OfType<TreeView>().Single().Nodes.Cast<TreeNode>().Single();
				Assert.Equal("Matrix Leds", root.Text);
				Assert.Equal(new[] { "Leds", "Matrix Settings", "Border" }, root.Nodes.Cast<TreeNode>().Select(n => n.Text).ToArray());
				Assert.Same(form.MatrixLedsOutputStatus.Leds, ((PlugInStandard)root.Nodes[0].Tag).Value);
				Assert.Same(form.MatrixLedsOutputStatus.MatrixSettings, ((PlugInStandard)root.Nodes[1].Tag).Value);
			}

			// A MatrixLedEditorPlugIn used on its own: assigning Value fills its TextBox editor
			// with the LED's text.
			using (MatrixLedEditorPlugIn page = new MatrixLedEditorPlugIn())
			{
				MatrixLed led = new MatrixLed();
				led.Text = "Alarm";
				page.Value = led;
				Assert.Equal("Alarm", ((EditBox)page.Controls.Find("TextBox", true).Single()).Text);
			}
		}
	}
}

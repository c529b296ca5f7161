/*
 * Drives the design side through the TestSupport helpers. A page gets a control through its Value,
 * its editors are found by name, and typed text is committed with an Enter key, so each test can
 * read the written value back from the control. Editor windows are opened on a control and their
 * page tree is read from the root node down. CancelButton is then clicked to check that edits,
 * which were already made live, are taken back, including collection items that were added,
 * removed or rebuilt. Every control is made with BehindCheck.Create, while a plain new Tank()
 * throws LicenseException.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Instrumentation.Standard;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;
using CheckBox = Solvonex.Design.Plugin.EditorControls.CheckBox;
using ComboBox = Solvonex.Design.Plugin.EditorControls.ComboBox;
using NumericUpDown = Solvonex.Design.Plugin.EditorControls.NumericUpDown;
using Panel = Solvonex.Instrumentation.Professional.Panel;

namespace Solvonex.Tests
{
	/// <summary>
	/// The design side: editor pages bound to a live control, the editor window of every control
	/// and its Cancel.
	/// </summary>
	public class DesignTests
	{
		[Fact]
		public void PageShowsTankAndWritesToItAtOnce()
		{
			Tank tank = BehindCheck.Create<Tank>();
			tank.Value.AsDouble = 42.5;
			using (TankEditorPlugIn page = new TankEditorPlugIn())
			{
				// Setting Value binds the page: each named editor on it then shows the tank
				// property it is tied to, which the next asserts read at once.
				page.Value = tank;
				// On this page, the editor named NameTextBox is the one that shows and writes
				// Value.AsDouble, as the checks on 42.5 and 17.25 show.
				EditBox valueBox = Find<EditBox>(page, "NameTextBox");
				CheckBox autoSize = Find<CheckBox>(page, "AutoSizeCheckBox");
				ComboBox rotation = Find<ComboBox>(page, "RotationComboBox");
				Assert.Equal("42.5", valueBox.Text);
				Assert.Equal(tank.AutoSize, autoSize.Checked);
				Assert.Equal(tank.Rotation, rotation.SelectedItem);

				// An EditBox commits its text on Enter.
				valueBox.Text = "17.25";
				Key(valueBox, Keys.Enter);
				Assert.Equal(17.25, tank.Value.AsDouble);
				// A CheckBox and a ComboBox write on every change, with no Enter needed, unlike
				// the EditBox.
				autoSize.Checked = !autoSize.Checked;
				Assert.Equal(autoSize.Checked, tank.AutoSize);
				rotation.SelectedItem = RotationQuad.Rot90;
				Assert.Equal(RotationQuad.Rot90, tank.Rotation);
			}
		}

		/// <summary>
		/// Each control's editor window: its title, its page tree (depth first), each page on a value
		/// and every editor of a page bound to a property it has. The generator and tick pages
		/// disable what their kind lacks.
		/// </summary>
		[Theory]
		[InlineData(typeof(Tank), "Tank", "Value|Pointer|Body|Scale Range|Border")]
		[InlineData(typeof(ClockAnalog), "Clock Analog", "Value|Border")]
		[InlineData(typeof(PipeJoint), "Pipe Joint", "Surface|Border")]
		[InlineData(typeof(Motor), "Motor", "Animation|Port|Fan|Base|Border")]
		[InlineData(typeof(Pipe), "Pipe", "Animation|Flow|Tube|Border")]
		[InlineData(typeof(LedArrow), "Led Arrow", "Value|Indicator|Border")]
		[InlineData(typeof(Panel), "Panel", "Title|Text Layout|Alignment|Bevel|Border")]
		[InlineData(typeof(ImageDisplay), "Image Display", "Animation|Border")]
		[InlineData(typeof(SwitchLever), "Switch Lever", "Value|Switch|UI Control|Border")]
		[InlineData(typeof(SwitchRocker), "Switch Rocker", "Value|Switch|Bevel|Indicator|UI Control|Outline|Border")]
		[InlineData(typeof(SwitchRocker3Way), "Switch Rocker 3-Way", "Value|Switch|Stepper|UI Control|Outline|Border")]
		[InlineData(typeof(SwitchQuad), "Switch Quad", "Switch|Value X|Value Y|Stepper X|Stepper Y|UI Control|Border")]
		[InlineData(typeof(Valve), "Valve", "Value|Body|Head|UI Control|Border")]
		[InlineData(typeof(PercentBar), "Percent Bar", "Items|Legend|Value Column|Format|Percent Column|Format|Border")]
		[InlineData(typeof(PercentPie), "Percent Pie", "Items|Legend|Value Column|Format|Percent Column|Format|Border")]
		[InlineData(typeof(SpectrumDisplay), "Spectrum Display", "Bars|Peaks|Scale Range|Border")]
		[InlineData(typeof(SevenSegmentClockSmpte), "Seven Segment Clock SMPTE", "Value|Segment|Outline|Border")]
		[InlineData(typeof(ObjectCanvas), "Object Canvas", "Display|Items|Border")]
		[InlineData(typeof(MatrixButtons), "Matrix Buttons", "Buttons|Matrix Settings|Border")]
		[InlineData(typeof(PhonePad), "Phone Pad", "Buttons|Matrix Settings|Border")]
		[InlineData(typeof(LcdMatrix), "Lcd Matrix", "Matrix Settings|Cell Settings|Border")]
		[InlineData(typeof(GaugeTube), "Gauge Tube", "Value|Tube|Scale Display|Generator Auto|Generator Fixed|Text Format|Tick Minor|Tick Mid|Tick Major|Scale Range|Border")]
		[InlineData(typeof(SlidingScale), "Sliding Scale", "Pointers|Scale Display|Generator Auto|Generator Fixed|Text Format|Tick Minor|Tick Mid|Tick Major|Scale Range|Scale Background|Border")]
		[InlineData(typeof(SlidingCompass), "Sliding Compass", "Pointers|Scale Display|Generator Auto|Generator Fixed|Text Format|Tick Minor|Tick Mid|Tick Major|Scale Range|Scale Background|Border")]
		[InlineData(typeof(Knob), "Knob", "Value|Body|Pointer|Off Switch|Scale Display|Generator Auto|Generator Fixed|Text Format|Tick Minor|Tick Mid|Tick Major|Scale Range|UI Control|Border")]
		[InlineData(typeof(Compass), "Compass", "Pointers|Position Display|Text Format|Ticks|Scale Display|Bezel|Border")]
		[InlineData(typeof(RotationDisplay), "Rotation Display", "Value|Border")]
		public void EditorWindowShowsEveryPageBound(Type type, string title, string pages)
		{
			// Create builds a control of the given type, and the window opened on it is disposed
			// at the end of the using.
			ControlBase control = Create(type);
			using (EditorWindow window = Open(control))
			{
				TreeNode root = Root(window);
				Assert.Equal(title, root.Text);
				// Below lists every node under the root depth first, so the joined texts must
				// match the expected pages exactly and in order. Titles can repeat, as the two
				// Format pages of PercentBar show.
				Assert.Equal(pages, string.Join("|", Below(root).Select(n => n.Text)));
				// The root page edits the control itself. The sub-pages get other values, which
				// are checked only for null below.
				Assert.Same(control, Page(root).Value);
				foreach (TreeNode node in new[] { root }.Concat(Below(root)))
				{
					PlugInStandard page = Page(node);
					Assert.NotNull(page.Value);
					// Skipped: on these pages a disabled bound editor is expected.
					if (page is ScaleGeneratorEditorPlugIn || page is ScaleTickEditorPlugIn) continue;
					// An editor counts as bound when it has a PropertyName property holding a
					// non-empty string. Controls without that property yield null through ?. and
					// are filtered out. A bound editor left disabled means its property was not
					// found on the page's value, as MissingPropertyLeavesControlDisabled shows.
					foreach (Control editor in AllControls(page).Where(c => !string.IsNullOrEmpty(c.GetType().GetProperty("PropertyName")?.GetValue(c, null) as string)))
						Assert.True(editor.Enabled, node.Text + ": " + editor.Name);
				}
			}
		}

		[Fact]
		public void EditorWindowCancelRestores()
		{
			Tank tank = BehindCheck.Create<Tank>();
			tank.Value.AsDouble = 10;
			// Reverse is read first, so the toggle and the restore can be checked whatever its
			// default is.
			bool reverse = tank.ScaleRange.Reverse;
			using (EditorWindow window = Open(tank))
			{
				TreeNode root = Root(window);
				// For a Tank, Nodes[0] is the Value page and Nodes[3] the Scale Range page, by the
				// order listed for Tank in EditorWindowShowsEveryPageBound.
				EditBox valueBox = Find<EditBox>(Page(root.Nodes[0]), "ValueTextBox");
				valueBox.Text = "99";
				Key(valueBox, Keys.Enter);
				Find<CheckBox>(Page(root.Nodes[3]), "ReverseCheckBox").Checked = !reverse;
				// Both edits are already on the tank before Cancel, because the window writes
				// live, so Cancel has to put the old values back.
				Assert.Equal(99, tank.Value.AsDouble);
				Assert.Equal(!reverse, tank.ScaleRange.Reverse);

				((Button)window.CancelButton).PerformClick();
				Assert.Equal(10, tank.Value.AsDouble);
				Assert.Equal(reverse, tank.ScaleRange.Reverse);
			}
		}

		/// <summary>
		/// Cancel also takes back the items that a collection page's Add and Remove changed.
		/// </summary>
		[Fact]
		public void EditorWindowCancelRestoresCollectionItems()
		{
			PercentPie pie = BehindCheck.Create<PercentPie>();
			// The items are copied to an array before the window opens, so after Cancel they are
			// compared with the original items in their original order.
			object[] items = pie.Items.Cast<object>().ToArray();
			using (EditorWindow window = Open(pie))
			{
				TreeNode node = Root(window).Nodes[0];
				node.TreeView.SelectedNode = node;
				Button[] buttons = AllControls(Page(node)).OfType<Button>().ToArray();
				buttons.First(b => b.Text.StartsWith("Add ")).PerformClick();
				buttons.First(b => b.Text.StartsWith("Add ")).PerformClick();
				// Two adds and one remove leave one item more than at the start.
				buttons.Single(b => b.Text == "Remove").PerformClick();
				Assert.Equal(items.Length + 1, pie.Items.Count);

				((Button)window.CancelButton).PerformClick();
				// Cancel must undo all three clicks, so the items equal the saved array element by
				// element.
				Assert.Equal(items, pie.Items.Cast<object>());
			}
		}

		/// <summary>
		/// Cancel puts back the items that a property change rebuilt: the same LEDs, with their text.
		/// </summary>
		[Fact]
		public void EditorWindowCancelRestoresItemsRebuiltByAProperty()
		{
			MatrixLeds matrix = BehindCheck.Create<MatrixLeds>();
			// One LED is marked with a text, so the restore can be seen to bring back the LEDs'
			// text and not only their count.
			matrix.Leds[5].Text = "C";
			object[] items = matrix.Leds.Cast<object>().ToArray();
			using (EditorWindow window = Open(matrix))
			{
				TreeNode settings = Root(window).Nodes[1];
				// Nodes[1] holds the row count editor. One row leaves 4 LEDs, so the default grid
				// has 4 columns. The assert after Cancel gives it 5 rows, which makes 20 LEDs.
				Find<NumericUpDown>(Page(settings), "RowCountNumericUpDown").Value = 1;
				Assert.Equal(4, matrix.Leds.Count);

				((Button)window.CancelButton).PerformClick();
				Assert.Equal(5, matrix.MatrixSettings.RowCount);
				Assert.Equal(items, matrix.Leds.Cast<object>());
			}
		}

		/// <summary>
		/// A collection page shown again lists the present items, after another page rebuilt them.
		/// </summary>
		[Fact]
		public void EditorWindowCollectionPageListsItemsRebuiltOnAnotherPage()
		{
			MatrixLeds matrix = BehindCheck.Create<MatrixLeds>();
			matrix.Leds[5].Text = "C";
			using (EditorWindow window = Open(matrix))
			{
				TreeNode root = Root(window);
				// The list is taken from the Items page once, before switching away, and this same
				// ListBox is checked after coming back.
				ListBox list = AllControls(Page(root.Nodes[0])).OfType<ListBox>().Single();
				root.TreeView.SelectedNode = root.Nodes[1];
				// The grid goes from 5 rows and 4 columns to 4 rows, then to 3 columns: 12 LEDs.
				Find<NumericUpDown>(Page(root.Nodes[1]), "RowCountNumericUpDown").Value = 4;
				Find<NumericUpDown>(Page(root.Nodes[1]), "ColCountNumericUpDown").Value = 3;
				root.TreeView.SelectedNode = root.Nodes[0];
				Assert.Equal(12, list.Items.Count);
				// The LED marked "C" was index 5 of 4 columns, which is row 1, column 1. It keeps
				// its cell, which with 3 columns is index 1 * 3 + 1 = 4.
				Assert.Equal("4  Row-1  Col-1  (C)", list.Items[4]);
			}
		}

		/// <summary>
		/// A page shows the object's present values when it is shown, also those written on another page.
		/// </summary>
		[Fact]
		public void EditorWindowPageShowsValuesWrittenOnAnotherPage()
		{
			Tank tank = BehindCheck.Create<Tank>();
			using (EditorWindow window = Open(tank))
			{
				TreeNode root = Root(window);
				// On the root page of a Tank window, NameTextBox writes the tank's value. The
				// Value page is shown only after that, and it must read 60.
				EditBox valueBox = Find<EditBox>(Page(root), "NameTextBox");
				valueBox.Text = "60";
				Key(valueBox, Keys.Enter);
				root.TreeView.SelectedNode = root.Nodes[0];
				Assert.Equal("60", Find<EditBox>(Page(root.Nodes[0]), "ValueTextBox").Text);
			}
		}

		[Fact]
		public void MissingPropertyLeavesControlDisabled()
		{
			// A bare PlugInStandard with editors added by hand checks the binding rule without a
			// designed page.
			using (PlugInStandard page = new PlugInStandard())
			{
				EditBox missing = new EditBox();
				missing.PropertyName = "NoSuchProperty";
				CheckBox autoSize = new CheckBox();
				autoSize.PropertyName = "AutoSize";
				GroupBox group = new GroupBox();
				// The check box sits inside a GroupBox, so binding must also reach editors nested
				// in child containers.
				group.Controls.Add(autoSize);
				page.Controls.Add(missing);
				page.Controls.Add(group);

				// Tank has AutoSize but no NoSuchProperty, so only the check box ends up enabled.
				page.Value = BehindCheck.Create<Tank>();
				Assert.False(missing.Enabled);
				Assert.True(autoSize.Enabled);
				// With no value, every bound editor is disabled again, even one whose property
				// exists.
				page.Value = null;
				Assert.False(autoSize.Enabled);
			}
		}
	}
}

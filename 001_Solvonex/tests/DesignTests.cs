using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Solvonex.Design;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Types;
using Xunit;
using CheckBox = Solvonex.Design.Plugin.EditorControls.CheckBox;
using ComboBox = Solvonex.Design.Plugin.EditorControls.ComboBox;

namespace Solvonex.Tests
{
	/// <summary>
	/// The design side: editor pages bound to a live control, the editor window and its Cancel.
	/// </summary>
	public class DesignTests
	{
		private static T Find<T>(Control parent, string name) where T : Control
		{
			return (T)parent.Controls.Find(name, true).Single();
		}

		/// <summary>Presses Enter in an EditBox, which commits its text.</summary>
		private static void PressEnter(EditBox box)
		{
			typeof(Control).GetMethod("OnKeyDown", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(box, new object[] { new KeyEventArgs(Keys.Enter) });
		}

		[Fact]
		public void PageShowsTankAndWritesToItAtOnce()
		{
			Tank tank = BehindCheck.Create<Tank>();
			tank.Value.AsDouble = 42.5;
			using (TankEditorPlugIn page = new TankEditorPlugIn())
			{
				page.Value = tank;
				EditBox valueBox = Find<EditBox>(page, "NameTextBox");
				CheckBox autoSize = Find<CheckBox>(page, "AutoSizeCheckBox");
				ComboBox rotation = Find<ComboBox>(page, "RotationComboBox");
				Assert.Equal("42.5", valueBox.Text);
				Assert.Equal(tank.AutoSize, autoSize.Checked);
				Assert.Equal(tank.Rotation, rotation.SelectedItem);

				valueBox.Text = "17.25";
				PressEnter(valueBox);
				Assert.Equal(17.25, tank.Value.AsDouble);
				autoSize.Checked = !autoSize.Checked;
				Assert.Equal(autoSize.Checked, tank.AutoSize);
				rotation.SelectedItem = RotationQuad.Rot90;
				Assert.Equal(RotationQuad.Rot90, tank.Rotation);
			}
		}

		[Fact]
		public void EditorWindowHasAllTankPagesAndCancelRestores()
		{
			Tank tank = BehindCheck.Create<Tank>();
			tank.Value.AsDouble = 10;
			bool reverse = tank.ScaleRange.Reverse;
			using (EditorWindow window = new EditorWindow(tank))
			{
				window.Show();
				TreeNode root = window.Controls.OfType<TreeView>().Single().Nodes.Cast<TreeNode>().Single();
				Assert.Equal("Tank", root.Text);
				Assert.Equal(new[] { "Value", "Pointer", "Body", "Scale Range", "Border" }, root.Nodes.Cast<TreeNode>().Select(n => n.Text).ToArray());
				Assert.Same(tank, ((PlugInStandard)root.Tag).Value);
				Assert.Same(tank.Body, ((PlugInStandard)root.Nodes[2].Tag).Value);
				Assert.Same(tank.Border, ((PlugInStandard)root.Nodes[4].Tag).Value);

				EditBox valueBox = Find<EditBox>((PlugInStandard)root.Nodes[0].Tag, "ValueTextBox");
				valueBox.Text = "99";
				PressEnter(valueBox);
				CheckBox reverseBox = Find<CheckBox>((PlugInStandard)root.Nodes[3].Tag, "ReverseCheckBox");
				reverseBox.Checked = !reverse;
				Assert.Equal(99, tank.Value.AsDouble);
				Assert.Equal(!reverse, tank.ScaleRange.Reverse);

				((Button)window.CancelButton).PerformClick();
				Assert.Equal(10, tank.Value.AsDouble);
				Assert.Equal(reverse, tank.ScaleRange.Reverse);
			}
		}

		[Fact]
		public void MissingPropertyLeavesControlDisabled()
		{
			using (PlugInStandard page = new PlugInStandard())
			{
				EditBox missing = new EditBox();
				missing.PropertyName = "NoSuchProperty";
				CheckBox autoSize = new CheckBox();
				autoSize.PropertyName = "AutoSize";
				GroupBox group = new GroupBox();
				group.Controls.Add(autoSize);
				page.Controls.Add(missing);
				page.Controls.Add(group);

				page.Value = BehindCheck.Create<Tank>();
				Assert.False(missing.Enabled);
				Assert.True(autoSize.Enabled);
				page.Value = null;
				Assert.False(autoSize.Enabled);
			}
		}
	}
}

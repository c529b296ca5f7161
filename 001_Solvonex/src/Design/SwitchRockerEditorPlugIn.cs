/*
 * Builds the editor panel for a SwitchRocker. Each designer-created control names the property it
 * edits through PropertyName (Value, BackColor, Rotation, AutoSize, UpdateFrameRate), and each
 * FocusLabel is tied to its input control through FocusControl. Nested objects of the rocker are
 * not edited here: CreateSubPlugIns registers one child editor per nested object, and
 * SetSubPlugInsValue then hands each child its object by position.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Design;
using Solvonex.Design.Plugin;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	/// <summary>
	/// Summary description for SwitchRockerEditorPlugIn.
	/// </summary>
	[DesignerCategory("Form"), ToolboxItem(false)]
    public class SwitchRockerEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ValueCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// All child controls exist only after InitializeComponent, so nothing in the constructor
		/// may touch them before this call.
		/// </summary>
		public SwitchRockerEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The components container is only disposed on an explicit Dispose, not from a
			// finalizer, and may be null because InitializeComponent never assigns it.
			if(disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support, do not modify the contents of this 
		/// method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.ValueCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(55, 90);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(104, 88);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 2;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(43, 59);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(104, 56);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 1;
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(256, 88);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 3;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// ValueCheckBox
			// 
			this.ValueCheckBox.Location = new System.Drawing.Point(104, 8);
			this.ValueCheckBox.Name = "ValueCheckBox";
			this.ValueCheckBox.PropertyName = "Value";
			this.ValueCheckBox.TabIndex = 0;
			this.ValueCheckBox.Text = "Value";
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(144, 122);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(104, 120);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 4;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(0, 122);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// SwitchRockerEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.ValueCheckBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.RotationComboBox);
			this.Name = "SwitchRockerEditorPlugIn";
			this.Size = new System.Drawing.Size(440, 176);
			this.Title = "Switch Rocker Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order of these six calls fixes the SubPlugIns indexes 0 to 5 that SetSubPlugInsValue
		/// relies on; inserting or reordering a sub editor here needs the same change there.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			this.AddSubPlugIn(new Solvonex.Design.ValueBooleanEditorPlugIn(), "Value", false);
			this.AddSubPlugIn(new Solvonex.Design.PointerSwitchRockerEditorPlugIn(), "Switch", false);
			this.AddSubPlugIn(new Solvonex.Design.IndicatorSwitchRockerEditorPlugIn(), "Indicator", false);
			this.AddSubPlugIn(new Solvonex.Design.UIControlSwitchRockerEditorPlugIn(), "UI Control", false);
			this.AddSubPlugIn(new Solvonex.Design.OutlineEditorPlugIn(), "Outline", false);
			this.AddSubPlugIn(new Solvonex.Design.BorderControlEditorPlugIn(), "Border", false);
		}

		public override void SetSubPlugInsValue()
		{			
			// If Value is not a SwitchRocker, the as-cast yields null and each of these lines
			// throws NullReferenceException; index 0 receives the Value object, index 5 the
			// Border, matching the order in CreateSubPlugIns.
			this.SubPlugIns[0].Value			= (this.Value as SwitchRocker).Value;
			this.SubPlugIns[1].Value			= (this.Value as SwitchRocker).Switch;
			this.SubPlugIns[2].Value			= (this.Value as SwitchRocker).Indicator;
			this.SubPlugIns[3].Value			= (this.Value as SwitchRocker).UIControl;
			this.SubPlugIns[4].Value			= (this.Value as SwitchRocker).Outline;
			this.SubPlugIns[5].Value			= (this.Value as SwitchRocker).Border;
		}
	}
}

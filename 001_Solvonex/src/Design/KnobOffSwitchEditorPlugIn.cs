/*
 * Editor page for a knob's off switch, built in InitializeComponent as two columns: check boxes
 * and colour pickers on the left, numeric boxes and an angle field on the right. Each input names
 * through PropertyName the property of the edited object it changes, and each FocusLabel points at
 * the input it labels. The Title "Off Switch Editor" becomes the EditorWindow caption when this is
 * the top page.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a KnobOffSwitch: whether the knob has it and is on, its lamp and the
	/// pointer's offset while off.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class KnobOffSwitchEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// Enabled and On are check boxes that carry their own text, so they have no FocusLabel.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.CheckBox EnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox OnCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorOnPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorOffPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SizeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// The offset angle is edited as text in an EditBox, not a numeric box, so unlike Size and
		/// Margin it gets no 1000 maximum here.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.EditBox OffsetAngleTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public KnobOffSwitchEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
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
			this.EnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.OnCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.ColorOnPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorOffPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.OffsetAngleTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// EnabledCheckBox
			// 
			this.EnabledCheckBox.Location = new System.Drawing.Point(88, 8);
			this.EnabledCheckBox.Name = "EnabledCheckBox";
			this.EnabledCheckBox.PropertyName = "Enabled";
			this.EnabledCheckBox.Size = new System.Drawing.Size(74, 24);
			this.EnabledCheckBox.TabIndex = 0;
			this.EnabledCheckBox.Text = "Enabled";
			// 
			// OnCheckBox
			// 
			this.OnCheckBox.Location = new System.Drawing.Point(88, 32);
			this.OnCheckBox.Name = "OnCheckBox";
			this.OnCheckBox.PropertyName = "On";
			this.OnCheckBox.Size = new System.Drawing.Size(72, 24);
			this.OnCheckBox.TabIndex = 1;
			this.OnCheckBox.Text = "On";
			// 
			// ColorOnPicker
			// 
			this.ColorOnPicker.Location = new System.Drawing.Point(88, 64);
			this.ColorOnPicker.Name = "ColorOnPicker";
			this.ColorOnPicker.PropertyName = "ColorOn";
			this.ColorOnPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorOnPicker.TabIndex = 2;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorOnPicker;
			this.label1.Location = new System.Drawing.Point(32, 66);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(56, 15);
			this.label1.Text = "Color On";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorOffPicker
			// 
			this.ColorOffPicker.Location = new System.Drawing.Point(88, 96);
			this.ColorOffPicker.Name = "ColorOffPicker";
			this.ColorOffPicker.PropertyName = "ColorOff";
			this.ColorOffPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorOffPicker.TabIndex = 3;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorOffPicker;
			this.label2.Location = new System.Drawing.Point(26, 98);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(62, 15);
			this.label2.Text = "Color Off";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// SizeNumericUpDown
			// 
			this.SizeNumericUpDown.Location = new System.Drawing.Point(312, 8);
			this.SizeNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.SizeNumericUpDown.Name = "SizeNumericUpDown";
			this.SizeNumericUpDown.PropertyName = "Size";
			this.SizeNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.SizeNumericUpDown.TabIndex = 4;
			this.SizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.SizeNumericUpDown;
			this.label3.Location = new System.Drawing.Point(280, 10);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(32, 15);
			this.label3.Text = "Size";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// MarginNumericUpDown
			// 
			this.MarginNumericUpDown.Location = new System.Drawing.Point(312, 40);
			this.MarginNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginNumericUpDown.Name = "MarginNumericUpDown";
			this.MarginNumericUpDown.PropertyName = "Margin";
			this.MarginNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.MarginNumericUpDown.TabIndex = 5;
			this.MarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.MarginNumericUpDown;
			this.label4.Location = new System.Drawing.Point(268, 42);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(44, 15);
			this.label4.Text = "Margin";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// OffsetAngleTextBox
			// 
			this.OffsetAngleTextBox.LoadingBegin();
			this.OffsetAngleTextBox.Location = new System.Drawing.Point(312, 72);
			this.OffsetAngleTextBox.Name = "OffsetAngleTextBox";
			this.OffsetAngleTextBox.PropertyName = "OffsetAngle";
			this.OffsetAngleTextBox.Size = new System.Drawing.Size(48, 20);
			this.OffsetAngleTextBox.TabIndex = 6;
			this.OffsetAngleTextBox.LoadingEnd();
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.OffsetAngleTextBox;
			this.label5.Location = new System.Drawing.Point(232, 74);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(80, 15);
			this.label5.Text = "Offset Angle";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// KnobOffSwitchEditorPlugIn
			// 
			this.Controls.Add(this.EnabledCheckBox);
			this.Controls.Add(this.OnCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorOnPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorOffPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.SizeNumericUpDown);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.MarginNumericUpDown);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.OffsetAngleTextBox);
			this.Name = "KnobOffSwitchEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Off Switch Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

/*
 * Editor page for LCD cell settings, built in InitializeComponent as two group boxes: Size holds
 * numeric boxes for the cell size and the horizontal and vertical spacing, and Color holds the on
 * and off colour pickers and the ShowOffCells check box. Each input is tied by PropertyName to a
 * property of the edited object, and each FocusLabel sits inside the group with the input it
 * points at.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for an LcdMatrix's CellSettings (LcdCellSettings): Size, SpacingHorizontal,
	/// SpacingVertical, ColorOn, ColorOff and ShowOffCells.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class LcdCellSettingsEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The group boxes edit no property; their TabIndex orders the two groups, and each input's
		/// TabIndex counts from 0 within its own group.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		/// <summary>
		/// These three boxes set no Maximum here, unlike the knob pages' boxes, and align their
		/// text to the right.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SizeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SpacingHorizontalNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SpacingVerticalNumericUpDown;
		private System.Windows.Forms.GroupBox groupBox2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorOnPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorOffPicker;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ShowOffCellsCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public LcdCellSettingsEditorPlugIn()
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
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpacingHorizontalNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpacingVerticalNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorOnPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorOffPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.ShowOffCellsCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.label1);
			this.groupBox1.Controls.Add(this.SizeNumericUpDown);
			this.groupBox1.Controls.Add(this.label2);
			this.groupBox1.Controls.Add(this.SpacingHorizontalNumericUpDown);
			this.groupBox1.Controls.Add(this.label3);
			this.groupBox1.Controls.Add(this.SpacingVerticalNumericUpDown);
			this.groupBox1.Location = new System.Drawing.Point(8, 8);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(208, 96);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Size";
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.SizeNumericUpDown;
			this.label1.Location = new System.Drawing.Point(52, 17);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(28, 15);
			this.label1.Text = "Size";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// SizeNumericUpDown
			// 
			this.SizeNumericUpDown.Location = new System.Drawing.Point(80, 16);
			this.SizeNumericUpDown.Name = "SizeNumericUpDown";
			this.SizeNumericUpDown.PropertyName = "Size";
			this.SizeNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.SizeNumericUpDown.TabIndex = 0;
			this.SizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.SpacingHorizontalNumericUpDown;
			this.label2.Location = new System.Drawing.Point(8, 41);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(72, 15);
			this.label2.Text = "Spacing Horz";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// SpacingHorizontalNumericUpDown
			// 
			this.SpacingHorizontalNumericUpDown.Location = new System.Drawing.Point(80, 40);
			this.SpacingHorizontalNumericUpDown.Name = "SpacingHorizontalNumericUpDown";
			this.SpacingHorizontalNumericUpDown.PropertyName = "SpacingHorizontal";
			this.SpacingHorizontalNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.SpacingHorizontalNumericUpDown.TabIndex = 1;
			this.SpacingHorizontalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.SpacingVerticalNumericUpDown;
			this.label3.Location = new System.Drawing.Point(12, 65);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(68, 15);
			this.label3.Text = "Spacing Vert";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// SpacingVerticalNumericUpDown
			// 
			this.SpacingVerticalNumericUpDown.Location = new System.Drawing.Point(80, 64);
			this.SpacingVerticalNumericUpDown.Name = "SpacingVerticalNumericUpDown";
			this.SpacingVerticalNumericUpDown.PropertyName = "SpacingVertical";
			this.SpacingVerticalNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.SpacingVerticalNumericUpDown.TabIndex = 2;
			this.SpacingVerticalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.label4);
			this.groupBox2.Controls.Add(this.ColorOnPicker);
			this.groupBox2.Controls.Add(this.label5);
			this.groupBox2.Controls.Add(this.ColorOffPicker);
			this.groupBox2.Controls.Add(this.ShowOffCellsCheckBox);
			this.groupBox2.Location = new System.Drawing.Point(224, 8);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(232, 96);
			this.groupBox2.TabIndex = 1;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Color";
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorOnPicker;
			this.label4.Location = new System.Drawing.Point(51, 19);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(21, 15);
			this.label4.Text = "On";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// ColorOnPicker
			// 
			this.ColorOnPicker.Location = new System.Drawing.Point(72, 16);
			this.ColorOnPicker.Name = "ColorOnPicker";
			this.ColorOnPicker.PropertyName = "ColorOn";
			this.ColorOnPicker.Size = new System.Drawing.Size(144, 21);
			this.ColorOnPicker.TabIndex = 0;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.ColorOffPicker;
			this.label5.Location = new System.Drawing.Point(50, 43);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(22, 15);
			this.label5.Text = "Off";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// ColorOffPicker
			// 
			this.ColorOffPicker.Location = new System.Drawing.Point(72, 40);
			this.ColorOffPicker.Name = "ColorOffPicker";
			this.ColorOffPicker.PropertyName = "ColorOff";
			this.ColorOffPicker.Size = new System.Drawing.Size(144, 21);
			this.ColorOffPicker.TabIndex = 1;
			// 
			// ShowOffCellsCheckBox
			// 
			this.ShowOffCellsCheckBox.Location = new System.Drawing.Point(72, 64);
			this.ShowOffCellsCheckBox.Name = "ShowOffCellsCheckBox";
			this.ShowOffCellsCheckBox.PropertyName = "ShowOffCells";
			this.ShowOffCellsCheckBox.Size = new System.Drawing.Size(120, 24);
			this.ShowOffCellsCheckBox.TabIndex = 2;
			this.ShowOffCellsCheckBox.Text = "Show Off Cells";
			// 
			// LcdCellSettingsEditorPlugIn
			// 
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this.groupBox1);
			this.Name = "LcdCellSettingsEditorPlugIn";
			this.Size = new System.Drawing.Size(464, 128);
			this.Title = "Cell Settings Editor";
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion
	}
}

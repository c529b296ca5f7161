/*
 * Builds an editor page for one pointer of a sliding scale: a check box, text box, combo box,
 * colour picker and number box, bound by PropertyName to Visible, Value, Alignment, Color and
 * Size. Each has a FocusLabel caption except the check box, which shows its own text. A
 * ValueDoubleEditorPlugIn sub-page is added for the pointer's value. CreateSubPlugIns must run
 * before SetSubPlugInsValue, which reads that sub-page at index 0.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a pointer of a sliding scale, with a sub-page for its value.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PointerSlidingScaleEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.EditBox ValueTextBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox AlignmentComboBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SizeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// The layout in InitializeComponent is built here, before any Value is assigned to the
		/// page.
		/// </summary>
		public PointerSlidingScaleEditorPlugIn()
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
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.ValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.AlignmentComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.SizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(104, 8);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(72, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// ValueTextBox
			// 
			this.ValueTextBox.LoadingBegin();
			this.ValueTextBox.Location = new System.Drawing.Point(104, 40);
			this.ValueTextBox.Name = "ValueTextBox";
			this.ValueTextBox.PropertyName = "Value";
			this.ValueTextBox.Size = new System.Drawing.Size(136, 20);
			this.ValueTextBox.TabIndex = 1;
			this.ValueTextBox.LoadingEnd();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ValueTextBox;
			this.label1.Location = new System.Drawing.Point(67, 42);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(37, 15);
			this.label1.Text = "Value";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// AlignmentComboBox
			// 
			this.AlignmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.AlignmentComboBox.Location = new System.Drawing.Point(104, 72);
			this.AlignmentComboBox.Name = "AlignmentComboBox";
			this.AlignmentComboBox.PropertyName = "Alignment";
			this.AlignmentComboBox.Size = new System.Drawing.Size(136, 21);
			this.AlignmentComboBox.TabIndex = 2;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.AlignmentComboBox;
			this.label2.Location = new System.Drawing.Point(43, 74);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(61, 15);
			this.label2.Text = "Alignment";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(104, 96);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 3;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.ColorPicker;
			this.label3.Location = new System.Drawing.Point(67, 99);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(37, 15);
			this.label3.Text = "Color";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// SizeNumericUpDown
			// 
			this.SizeNumericUpDown.Location = new System.Drawing.Point(104, 128);
			this.SizeNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.SizeNumericUpDown.Name = "SizeNumericUpDown";
			this.SizeNumericUpDown.PropertyName = "Size";
			this.SizeNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.SizeNumericUpDown.TabIndex = 4;
			this.SizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.SizeNumericUpDown;
			this.label4.Location = new System.Drawing.Point(73, 129);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(31, 15);
			this.label4.Text = "Size";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// PointerSlidingScaleEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.ValueTextBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.AlignmentComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.SizeNumericUpDown);
			this.Controls.Add(this.label4);
			this.Name = "PointerSlidingScaleEditorPlugIn";
			this.Size = new System.Drawing.Size(376, 200);
			this.Title = "Pointer Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Index 0 of SubPlugIns is the value page added here.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			// This is the only sub-page added, so it is at index 0 of SubPlugIns.
			AddSubPlugIn(new ValueDoubleEditorPlugIn(), "Value", false);
		}

		public override void SetSubPlugInsValue()
		{
			// Value must be a PointerSlidingScale, as this page expects; any other type makes the
			// cast throw InvalidCastException, and a null Value throws NullReferenceException.
			SubPlugIns[0].Value = ((PointerSlidingScale)Value).Value;
		}
	}
}

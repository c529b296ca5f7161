/*
 * Provides a designer editor page whose controls bind by PropertyName to properties of the edited
 * object. Each FocusLabel points at the control it labels. Editing of the value and border is
 * handed to two sub plug-ins, which receive their values from the edited RotationDisplay.
 */
namespace Solvonex.Design {
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;
	using Solvonex.Classes;
	using Solvonex.Classes.Theme;
	using Solvonex.Design.Plugin;
	using Solvonex.Design.Converter;
	using Solvonex.Design.Plugin.EditorControls;
	using Solvonex.Instrumentation.Professional;


	[ToolboxItem(false)]
	[DesignerCategory("Form")]
	public class RotationDisplayEditorPlugIn : PlugInStandard {
		Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		Solvonex.Design.Plugin.EditorControls.NumericUpDown ImageIndexNumericUpDown;
		FocusLabel label9;
		Solvonex.Design.Plugin.EditorControls.CheckBox StretchedCheckBox;
		FocusLabel label6;
		Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		FocusLabel label3;
		ColorPicker BackColorPicker;
		EditBox NameTextBox;
		FocusLabel focusLabel1;
		FocusLabel focusLabel3;
		EditBox UpdateFrameRateTextBox;
		FocusLabel focusLabel2;
		private System.ComponentModel.Container components = null;
		
		/// <summary>
		/// Initializes a new instance of the <see cref="RotationDisplayEditorPlugIn"/> class.
		/// </summary>
		public RotationDisplayEditorPlugIn() {
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}
		
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing) {
			// The components container is disposed only on an explicit dispose, and the base class
			// is always disposed afterward.
			if(disposing) {
				if(components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		
		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support
		/// </summary>
		private void InitializeComponent()
		{
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.StretchedCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.ImageIndexNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label9 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(304, 144);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 5;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// StretchedCheckBox
			// 
			this.StretchedCheckBox.Location = new System.Drawing.Point(152, 72);
			this.StretchedCheckBox.Name = "StretchedCheckBox";
			this.StretchedCheckBox.PropertyName = "Stretched";
			this.StretchedCheckBox.TabIndex = 2;
			this.StretchedCheckBox.Text = "Stretched";
			// 
			// ImageIndexNumericUpDown
			// 
			this.ImageIndexNumericUpDown.Location = new System.Drawing.Point(152, 40);
			this.ImageIndexNumericUpDown.Minimum = new decimal(new int[] {
																			1,
																			0,
																			0,
																			-2147483648});
			this.ImageIndexNumericUpDown.Name = "ImageIndexNumericUpDown";
			this.ImageIndexNumericUpDown.PropertyName = "ImageIndex";
			this.ImageIndexNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.ImageIndexNumericUpDown.TabIndex = 1;
			this.ImageIndexNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label9
			// 
			this.label9.LoadingBegin();
			this.label9.FocusControl = this.ImageIndexNumericUpDown;
			this.label9.Location = new System.Drawing.Point(84, 41);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(68, 15);
			this.label9.Text = "Image Index";
			this.label9.UpdateFrameRate = 50;
			this.label9.LoadingEnd();
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(103, 146);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(152, 144);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 4;
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(152, 112);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 3;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.BackColorPicker;
			this.label3.Location = new System.Drawing.Point(91, 115);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(61, 15);
			this.label3.Text = "Back Color";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// NameTextBox
			// 
			this.NameTextBox.LoadingBegin();
			this.NameTextBox.Location = new System.Drawing.Point(152, 8);
			this.NameTextBox.Name = "NameTextBox";
			this.NameTextBox.PropertyName = "Value";
			this.NameTextBox.Size = new System.Drawing.Size(136, 20);
			this.NameTextBox.TabIndex = 0;
			this.NameTextBox.LoadingEnd();
			// 
			// focusLabel1
			// 
			this.focusLabel1.LoadingBegin();
			this.focusLabel1.FocusControl = this.NameTextBox;
			this.focusLabel1.Location = new System.Drawing.Point(116, 10);
			this.focusLabel1.Name = "focusLabel1";
			this.focusLabel1.Size = new System.Drawing.Size(36, 15);
			this.focusLabel1.Text = "Value";
			this.focusLabel1.UpdateFrameRate = 50;
			this.focusLabel1.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = ((Solvonex.Types.AlignmentQuadSide)(Solvonex.Types.AlignmentQuadSide.Right));
			this.focusLabel3.Location = new System.Drawing.Point(192, 178);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(152, 176);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 6;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(48, 178);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// RotationDisplayEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.NameTextBox);
			this.Controls.Add(this.focusLabel1);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.ImageIndexNumericUpDown);
			this.Controls.Add(this.StretchedCheckBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.label9);
			this.Name = "RotationDisplayEditorPlugIn";
			this.Size = new System.Drawing.Size(528, 256);
			this.Title = "Rotation Display Editor";
			this.ResumeLayout(false);

		}
		#endregion
		
		/// <summary>
		/// The order of adding matters, because SetSubPlugInsValue reads index 0 as the value
		/// editor and index 1 as the border editor.
		/// </summary>
		public override void CreateSubPlugIns() {
			AddSubPlugIn(new ValueDoubleEditorPlugIn(), "Value", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}
		
		public override void SetSubPlugInsValue() {
			// The edited Value must be a RotationDisplay; otherwise the as cast yields null and
			// dereferencing it throws.
			SubPlugIns[0].Value = (Value as RotationDisplay).Value;
			SubPlugIns[1].Value = (Value as RotationDisplay).Border;
		}
	}
}

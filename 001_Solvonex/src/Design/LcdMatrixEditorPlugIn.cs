/*
 * Builds the design-time editor page that LcdMatrix.GetPlugIn returns. InitializeComponent lays
 * out editor controls, each tagged through PropertyName with the LcdMatrix property it edits, and
 * links labels to them. CreateSubPlugIns adds three sub-pages. SetSubPlugInsValue then gives each
 * page the matching settings object of the edited control, relying on the order in which the pages
 * were added.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Delegates;
using Solvonex.Types;



namespace Solvonex.Design
{
	[System.ComponentModel.DesignerCategory("Form"), 
	System.ComponentModel.ToolboxItem(false)]
	public class LcdMatrixEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditMultiLine TextEditMultiLine;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
		private System.ComponentModel.Container components = null;

		public LcdMatrixEditorPlugIn()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextEditMultiLine = new Solvonex.Design.Plugin.EditorControls.EditMultiLine();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(264, 96);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 3;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(63, 98);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.Location = new System.Drawing.Point(112, 96);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 2;
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(112, 64);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 1;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(51, 67);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// TextEditMultiLine
			// 
			this.TextEditMultiLine.EditFont = new System.Drawing.Font("Courier New", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.TextEditMultiLine.Location = new System.Drawing.Point(112, 24);
			this.TextEditMultiLine.Name = "TextEditMultiLine";
			this.TextEditMultiLine.PropertyName = "Text";
			this.TextEditMultiLine.Size = new System.Drawing.Size(352, 20);
			this.TextEditMultiLine.TabIndex = 0;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.TextEditMultiLine;
			this.label3.Location = new System.Drawing.Point(83, 27);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(29, 15);
			this.label3.Text = "Text";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(152, 130);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(112, 128);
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
			this.focusLabel2.Location = new System.Drawing.Point(8, 130);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// LcdMatrixEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.TextEditMultiLine);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.label6);
			this.Name = "LcdMatrixEditorPlugIn";
			this.Size = new System.Drawing.Size(552, 208);
			this.Title = "LCD Matrix Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order of these calls fixes the SubPlugIns indexes used by SetSubPlugInsValue: 0 for
		/// matrix settings, 1 for cell settings and 2 for the border.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			AddSubPlugIn(new MatrixSettingsLcdEditorPlugIn(), "Matrix Settings", false);
			AddSubPlugIn(new LcdCellSettingsEditorPlugIn(), "Cell Settings", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}


		public override void SetSubPlugInsValue()
		{
			// Value must be an LcdMatrix. Otherwise each as-cast yields null and the property
			// access on that line throws.
			SubPlugIns[0].Value = (Value as Solvonex.Instrumentation.Professional.LcdMatrix).MatrixSettings;
			SubPlugIns[1].Value = (Value as Solvonex.Instrumentation.Professional.LcdMatrix).CellSettings;
			SubPlugIns[2].Value = (Value as Solvonex.Instrumentation.Professional.LcdMatrix).Border;
		}
	}
}

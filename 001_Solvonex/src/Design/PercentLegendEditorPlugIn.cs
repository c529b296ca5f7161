using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a PercentLegend, with the pages of its two columns under it.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PercentLegendEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.EditBox TitleMarginTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.EditBox RowSpacingTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PercentLegendEditorPlugIn()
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
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TitleMarginTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RowSpacingTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.SuspendLayout();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(128, 16);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(66, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.MarginNumericUpDown;
			this.label1.Location = new System.Drawing.Point(88, 50);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(40, 15);
			this.label1.Text = "Margin";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// MarginNumericUpDown
			// 
			this.MarginNumericUpDown.Location = new System.Drawing.Point(128, 48);
			this.MarginNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginNumericUpDown.Name = "MarginNumericUpDown";
			this.MarginNumericUpDown.PropertyName = "Margin";
			this.MarginNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.MarginNumericUpDown.TabIndex = 1;
			this.MarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.TitleMarginTextBox;
			this.label2.Location = new System.Drawing.Point(52, 82);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(76, 15);
			this.label2.Text = "Title Margin";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// TitleMarginTextBox
			// 
			this.TitleMarginTextBox.LoadingBegin();
			this.TitleMarginTextBox.Location = new System.Drawing.Point(128, 80);
			this.TitleMarginTextBox.Name = "TitleMarginTextBox";
			this.TitleMarginTextBox.PropertyName = "TitleMargin";
			this.TitleMarginTextBox.Size = new System.Drawing.Size(96, 20);
			this.TitleMarginTextBox.TabIndex = 2;
			this.TitleMarginTextBox.LoadingEnd();
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.RowSpacingTextBox;
			this.label3.Location = new System.Drawing.Point(58, 114);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(70, 15);
			this.label3.Text = "Row Spacing";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// RowSpacingTextBox
			// 
			this.RowSpacingTextBox.LoadingBegin();
			this.RowSpacingTextBox.Location = new System.Drawing.Point(128, 112);
			this.RowSpacingTextBox.Name = "RowSpacingTextBox";
			this.RowSpacingTextBox.PropertyName = "RowSpacing";
			this.RowSpacingTextBox.Size = new System.Drawing.Size(96, 20);
			this.RowSpacingTextBox.TabIndex = 3;
			this.RowSpacingTextBox.LoadingEnd();
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ForeColorPicker;
			this.label4.Location = new System.Drawing.Point(64, 146);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(64, 15);
			this.label4.Text = "Fore Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(128, 144);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 4;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.FontButton;
			this.label5.Location = new System.Drawing.Point(100, 178);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(28, 15);
			this.label5.Text = "Font";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(128, 176);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 5;
			// 
			// PercentLegendEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MarginNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.TitleMarginTextBox);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.RowSpacingTextBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.FontButton);
			this.Name = "PercentLegendEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 216);
			this.Title = "Legend Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order of these calls fixes the SubPlugIns indices used in SetSubPlugInsValue.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			AddSubPlugIn(new PercentLegendColumnEditorPlugIn(), "Value Column", false);
			AddSubPlugIn(new PercentLegendColumnEditorPlugIn(), "Percent Column", false);
		}

		/// <summary>
		/// Hands each sub-page its part of the PercentLegend in Value, by the indices of CreateSubPlugIns.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			SubPlugIns[0].Value = (Value as PercentLegend).ColumnValue;
			SubPlugIns[1].Value = (Value as PercentLegend).ColumnPercent;
		}
	}
}

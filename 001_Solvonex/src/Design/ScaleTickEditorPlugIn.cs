/*
 * Builds the tick editor page from eight editor controls, each naming its target property in
 * PropertyName. Six FocusLabels point through FocusControl at the control they caption, while the
 * check box carries its own text and the font button has no label. InitializeComponent sets every
 * location and size between SuspendLayout and ResumeLayout(false), so no layout pass is forced.
 * TabIndex runs from 0 to 7, top to bottom.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a kind of scale tick. The text boxes (TextVisible, TextMargin, ForeColor,
	/// Font) are for the labelled kinds; on the minor ticks they stay disabled.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleTickEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.ComboBox AlignmentComboBox;
		/// <summary>
		/// Length, Thickness and TextMargin cap at 1000 through the decimal(int[]) constructor. Its
		/// first element holds the low 32 bits, so {1000,0,0,0} is 1000 with a scale of zero.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown LengthNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown ThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.CheckBox TextVisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown TextMarginNumericUpDown;
		/// <summary>
		/// ForeColorPicker uses ColorPickerStyle.TextColor, while ColorPicker keeps its default
		/// style.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		/// <summary>
		/// FontButton shares the y 184 row with ForeColorPicker and gets no Size here, so it keeps
		/// its default size.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleTickEditorPlugIn()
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
			this.AlignmentComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.LengthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.ThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.TextVisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.TextMarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// AlignmentComboBox
			// 
			this.AlignmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.AlignmentComboBox.Location = new System.Drawing.Point(104, 16);
			this.AlignmentComboBox.Name = "AlignmentComboBox";
			this.AlignmentComboBox.PropertyName = "Alignment";
			this.AlignmentComboBox.Size = new System.Drawing.Size(136, 21);
			this.AlignmentComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.AlignmentComboBox;
			this.label1.Location = new System.Drawing.Point(43, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Alignment";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// LengthNumericUpDown
			// 
			this.LengthNumericUpDown.Location = new System.Drawing.Point(104, 48);
			this.LengthNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.LengthNumericUpDown.Name = "LengthNumericUpDown";
			this.LengthNumericUpDown.PropertyName = "Length";
			this.LengthNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.LengthNumericUpDown.TabIndex = 1;
			this.LengthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.LengthNumericUpDown;
			this.label2.Location = new System.Drawing.Point(61, 49);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(43, 15);
			this.label2.Text = "Length";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// ThicknessNumericUpDown
			// 
			this.ThicknessNumericUpDown.Location = new System.Drawing.Point(104, 72);
			this.ThicknessNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.ThicknessNumericUpDown.Name = "ThicknessNumericUpDown";
			this.ThicknessNumericUpDown.PropertyName = "Thickness";
			this.ThicknessNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.ThicknessNumericUpDown.TabIndex = 2;
			this.ThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.ThicknessNumericUpDown;
			this.label3.Location = new System.Drawing.Point(43, 73);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(61, 15);
			this.label3.Text = "Thickness";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(104, 96);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 3;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorPicker;
			this.label4.Location = new System.Drawing.Point(67, 99);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(37, 15);
			this.label4.Text = "Color";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// TextVisibleCheckBox
			// 
			this.TextVisibleCheckBox.Location = new System.Drawing.Point(104, 128);
			this.TextVisibleCheckBox.Name = "TextVisibleCheckBox";
			this.TextVisibleCheckBox.PropertyName = "TextVisible";
			this.TextVisibleCheckBox.Size = new System.Drawing.Size(104, 24);
			this.TextVisibleCheckBox.TabIndex = 4;
			this.TextVisibleCheckBox.Text = "Text Visible";
			// 
			// TextMarginNumericUpDown
			// 
			this.TextMarginNumericUpDown.Location = new System.Drawing.Point(104, 160);
			this.TextMarginNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.TextMarginNumericUpDown.Name = "TextMarginNumericUpDown";
			this.TextMarginNumericUpDown.PropertyName = "TextMargin";
			this.TextMarginNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.TextMarginNumericUpDown.TabIndex = 5;
			this.TextMarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.TextMarginNumericUpDown;
			this.label5.Location = new System.Drawing.Point(32, 161);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(72, 15);
			this.label5.Text = "Text Margin";
			this.label5.UpdateFrameRate = 50D;
			this.label5.LoadingEnd();
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(104, 184);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.Style = Solvonex.Design.Plugin.EditorControls.ColorPickerStyle.TextColor;
			this.ForeColorPicker.TabIndex = 6;
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.ForeColorPicker;
			this.label6.Location = new System.Drawing.Point(37, 187);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(67, 15);
			this.label6.Text = "Text Color";
			this.label6.UpdateFrameRate = 50D;
			this.label6.LoadingEnd();
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(256, 184);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 7;
			// 
			// ScaleTickEditorPlugIn
			// 
			this.Controls.Add(this.AlignmentComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.LengthNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ThicknessNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.TextVisibleCheckBox);
			this.Controls.Add(this.TextMarginNumericUpDown);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.FontButton);
			this.Name = "ScaleTickEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 232);
			this.Title = "Tick Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

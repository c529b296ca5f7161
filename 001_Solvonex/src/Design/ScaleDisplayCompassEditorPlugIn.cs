/*
 * Builds a one-screen editor for a compass scale display in three columns: two margin boxes at the
 * left, then a Ticks group box and a Text group box. Children of each group box use coordinates
 * relative to that box, and their TabIndex values restart at 0 because tab order is kept per
 * container. InitializeComponent suspends layout on both group boxes and on the page while filling
 * them, and resumes all three at the end.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a ScaleDisplayCompass: its margins, ticks and label text.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleDisplayCompassEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to ScaleDisplayCompass's MarginInner, MarginOuter,
		/// TickLength, TickThickness, TickColor, TextMargin, TextFont and TextForeColor.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginInnerNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginOuterNumericUpDown;
		private System.Windows.Forms.GroupBox groupBox1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		/// <summary>
		/// Each numeric box on this page has Maximum 1000.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown TickLengthNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown TickThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker TickColorPicker;
		/// <summary>
		/// It sits at x 296, 8 pixels past the right edge of groupBox1, which starts at 152 and is
		/// 136 wide, ending at 288.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown TextMarginNumericUpDown;
		/// <summary>
		/// InitializeComponent gives it no Size, so it keeps whatever default its control class
		/// has.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FontButton TextFontButton;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label7;
		/// <summary>
		/// Unlike TickColorPicker, InitializeComponent sets this one to ColorPickerStyle.TextColor.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ColorPicker TextForeColorPicker;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleDisplayCompassEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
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
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginInnerNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginOuterNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TickLengthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TickThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TickColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextMarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.TextFontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// MarginInnerNumericUpDown
			// 
			this.MarginInnerNumericUpDown.Location = new System.Drawing.Point(88, 8);
			this.MarginInnerNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginInnerNumericUpDown.Name = "MarginInnerNumericUpDown";
			this.MarginInnerNumericUpDown.PropertyName = "MarginInner";
			this.MarginInnerNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.MarginInnerNumericUpDown.TabIndex = 0;
			this.MarginInnerNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.MarginInnerNumericUpDown;
			this.label1.Location = new System.Drawing.Point(16, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(72, 15);
			this.label1.Text = "Margin Inner";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// MarginOuterNumericUpDown
			// 
			this.MarginOuterNumericUpDown.Location = new System.Drawing.Point(88, 40);
			this.MarginOuterNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginOuterNumericUpDown.Name = "MarginOuterNumericUpDown";
			this.MarginOuterNumericUpDown.PropertyName = "MarginOuter";
			this.MarginOuterNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.MarginOuterNumericUpDown.TabIndex = 1;
			this.MarginOuterNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.MarginOuterNumericUpDown;
			this.label2.Location = new System.Drawing.Point(14, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(74, 15);
			this.label2.Text = "Margin Outer";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.label3);
			this.groupBox1.Controls.Add(this.TickLengthNumericUpDown);
			this.groupBox1.Controls.Add(this.label4);
			this.groupBox1.Controls.Add(this.TickThicknessNumericUpDown);
			this.groupBox1.Controls.Add(this.label5);
			this.groupBox1.Controls.Add(this.TickColorPicker);
			this.groupBox1.Location = new System.Drawing.Point(152, 0);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(136, 112);
			this.groupBox1.TabIndex = 2;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Ticks";
			// 
			// TickLengthNumericUpDown
			// 
			this.TickLengthNumericUpDown.Location = new System.Drawing.Point(72, 16);
			this.TickLengthNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.TickLengthNumericUpDown.Name = "TickLengthNumericUpDown";
			this.TickLengthNumericUpDown.PropertyName = "TickLength";
			this.TickLengthNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.TickLengthNumericUpDown.TabIndex = 0;
			this.TickLengthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.TickLengthNumericUpDown;
			this.label3.Location = new System.Drawing.Point(29, 18);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(43, 15);
			this.label3.Text = "Length";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// TickThicknessNumericUpDown
			// 
			this.TickThicknessNumericUpDown.Location = new System.Drawing.Point(72, 48);
			this.TickThicknessNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.TickThicknessNumericUpDown.Name = "TickThicknessNumericUpDown";
			this.TickThicknessNumericUpDown.PropertyName = "TickThickness";
			this.TickThicknessNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.TickThicknessNumericUpDown.TabIndex = 1;
			this.TickThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.TickThicknessNumericUpDown;
			this.label4.Location = new System.Drawing.Point(14, 50);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(58, 15);
			this.label4.Text = "Thickness";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// TickColorPicker
			// 
			this.TickColorPicker.Location = new System.Drawing.Point(72, 80);
			this.TickColorPicker.Name = "TickColorPicker";
			this.TickColorPicker.PropertyName = "TickColor";
			this.TickColorPicker.Size = new System.Drawing.Size(48, 21);
			this.TickColorPicker.TabIndex = 2;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.TickColorPicker;
			this.label5.Location = new System.Drawing.Point(38, 83);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(34, 15);
			this.label5.Text = "Color";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.label6);
			this.groupBox2.Controls.Add(this.TextMarginNumericUpDown);
			this.groupBox2.Controls.Add(this.TextFontButton);
			this.groupBox2.Controls.Add(this.label7);
			this.groupBox2.Controls.Add(this.TextForeColorPicker);
			this.groupBox2.Location = new System.Drawing.Point(296, 0);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(168, 112);
			this.groupBox2.TabIndex = 3;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Text";
			// 
			// TextMarginNumericUpDown
			// 
			this.TextMarginNumericUpDown.Location = new System.Drawing.Point(96, 16);
			this.TextMarginNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.TextMarginNumericUpDown.Name = "TextMarginNumericUpDown";
			this.TextMarginNumericUpDown.PropertyName = "TextMargin";
			this.TextMarginNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.TextMarginNumericUpDown.TabIndex = 0;
			this.TextMarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.TextMarginNumericUpDown;
			this.label6.Location = new System.Drawing.Point(52, 18);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(44, 15);
			this.label6.Text = "Margin";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// TextFontButton
			// 
			this.TextFontButton.Location = new System.Drawing.Point(32, 48);
			this.TextFontButton.Name = "TextFontButton";
			this.TextFontButton.PropertyName = "TextFont";
			this.TextFontButton.TabIndex = 1;
			// 
			// TextForeColorPicker
			// 
			this.TextForeColorPicker.Location = new System.Drawing.Point(96, 80);
			this.TextForeColorPicker.Name = "TextForeColorPicker";
			this.TextForeColorPicker.PropertyName = "TextForeColor";
			this.TextForeColorPicker.Size = new System.Drawing.Size(48, 21);
			this.TextForeColorPicker.Style = Solvonex.Design.Plugin.EditorControls.ColorPickerStyle.TextColor;
			this.TextForeColorPicker.TabIndex = 2;
			// 
			// label7
			// 
			this.label7.LoadingBegin();
			this.label7.FocusControl = this.TextForeColorPicker;
			this.label7.Location = new System.Drawing.Point(37, 83);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(59, 15);
			this.label7.Text = "Fore Color";
			this.label7.UpdateFrameRate = 50;
			this.label7.LoadingEnd();
			// 
			// ScaleDisplayCompassEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MarginInnerNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.MarginOuterNumericUpDown);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.groupBox2);
			this.Name = "ScaleDisplayCompassEditorPlugIn";
			this.Size = new System.Drawing.Size(472, 120);
			this.Title = "Scale Display Editor";
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion
	}
}

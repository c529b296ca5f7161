using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for the SpectrumDisplayBars: Count, Width, Spacing and Color.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class SpectrumDisplayBarsEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown CountNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown WidthNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SpacingNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public SpectrumDisplayBarsEditorPlugIn()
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
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.CountNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.WidthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpacingNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.CountNumericUpDown;
			this.label1.Location = new System.Drawing.Point(94, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Count";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// CountNumericUpDown
			// 
			this.CountNumericUpDown.Location = new System.Drawing.Point(128, 16);
			this.CountNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.CountNumericUpDown.Name = "CountNumericUpDown";
			this.CountNumericUpDown.PropertyName = "Count";
			this.CountNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.CountNumericUpDown.TabIndex = 0;
			this.CountNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.WidthNumericUpDown;
			this.label2.Location = new System.Drawing.Point(94, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(34, 15);
			this.label2.Text = "Width";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// WidthNumericUpDown
			// 
			this.WidthNumericUpDown.Location = new System.Drawing.Point(128, 48);
			this.WidthNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.WidthNumericUpDown.Name = "WidthNumericUpDown";
			this.WidthNumericUpDown.PropertyName = "Width";
			this.WidthNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.WidthNumericUpDown.TabIndex = 1;
			this.WidthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.SpacingNumericUpDown;
			this.label3.Location = new System.Drawing.Point(82, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(46, 15);
			this.label3.Text = "Spacing";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// SpacingNumericUpDown
			// 
			this.SpacingNumericUpDown.Location = new System.Drawing.Point(128, 80);
			this.SpacingNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.SpacingNumericUpDown.Name = "SpacingNumericUpDown";
			this.SpacingNumericUpDown.PropertyName = "Spacing";
			this.SpacingNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.SpacingNumericUpDown.TabIndex = 2;
			this.SpacingNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorPicker;
			this.label4.Location = new System.Drawing.Point(94, 114);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(34, 15);
			this.label4.Text = "Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(128, 112);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 3;
			// 
			// SpectrumDisplayBarsEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.CountNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.WidthNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.SpacingNumericUpDown);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.ColorPicker);
			this.Name = "SpectrumDisplayBarsEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Spectrum Display Bars Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

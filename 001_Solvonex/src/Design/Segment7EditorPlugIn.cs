using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a Segment7: Size, Color and ColorOff.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class Segment7EditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SizeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorOffPicker;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public Segment7EditorPlugIn()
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
			this.SizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorOffPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.SizeNumericUpDown;
			this.label1.Location = new System.Drawing.Point(100, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(28, 15);
			this.label1.Text = "Size";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// SizeNumericUpDown
			// 
			this.SizeNumericUpDown.Location = new System.Drawing.Point(128, 16);
			this.SizeNumericUpDown.Maximum = new decimal(new int[] {
			100,
			0,
			0,
			0});
			this.SizeNumericUpDown.Name = "SizeNumericUpDown";
			this.SizeNumericUpDown.PropertyName = "Size";
			this.SizeNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.SizeNumericUpDown.TabIndex = 0;
			this.SizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorPicker;
			this.label2.Location = new System.Drawing.Point(94, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(34, 15);
			this.label2.Text = "Color";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(128, 48);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 1;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.ColorOffPicker;
			this.label3.Location = new System.Drawing.Point(70, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(58, 15);
			this.label3.Text = "Color Off";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// ColorOffPicker
			// 
			this.ColorOffPicker.Location = new System.Drawing.Point(128, 80);
			this.ColorOffPicker.Name = "ColorOffPicker";
			this.ColorOffPicker.PropertyName = "ColorOff";
			this.ColorOffPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorOffPicker.TabIndex = 2;
			// 
			// Segment7EditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.SizeNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.ColorOffPicker);
			this.Name = "Segment7EditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Segment Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

/*
 * Lays out an editor page with two colour pickers, tagged Color and ColorCenter, and a numeric box
 * tagged Size, each paired with a FocusLabel whose FocusControl targets it. InitializeComponent,
 * called once from the constructor, creates and places these controls and adds them with tab order
 * 0 to 2.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a PointerSwitchQuad: the colours of the arrows and of the centre, and the cell size.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PointerSwitchQuadEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorCenterPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		/// <summary>
		/// InitializeComponent limits it to 1 through 1000, so the control cannot be set below 1.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown SizeNumericUpDown;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PointerSwitchQuadEditorPlugIn()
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
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorCenterPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorPicker;
			this.label1.Location = new System.Drawing.Point(22, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(56, 16);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 0;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorCenterPicker;
			this.label2.Location = new System.Drawing.Point(16, 51);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(40, 15);
			this.label2.Text = "Center";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ColorCenterPicker
			// 
			this.ColorCenterPicker.Location = new System.Drawing.Point(56, 48);
			this.ColorCenterPicker.Name = "ColorCenterPicker";
			this.ColorCenterPicker.PropertyName = "ColorCenter";
			this.ColorCenterPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorCenterPicker.TabIndex = 1;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.SizeNumericUpDown;
			this.label3.Location = new System.Drawing.Point(28, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(28, 15);
			this.label3.Text = "Size";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// SizeNumericUpDown
			// 
			this.SizeNumericUpDown.Location = new System.Drawing.Point(56, 80);
			this.SizeNumericUpDown.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
			this.SizeNumericUpDown.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
			this.SizeNumericUpDown.Name = "SizeNumericUpDown";
			this.SizeNumericUpDown.PropertyName = "Size";
			this.SizeNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.SizeNumericUpDown.TabIndex = 2;
			this.SizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// PointerSwitchQuadEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorCenterPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.SizeNumericUpDown);
			this.Name = "PointerSwitchQuadEditorPlugIn";
			this.Size = new System.Drawing.Size(288, 136);
			this.Title = "Pointer Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

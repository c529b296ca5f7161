/*
 * Builds the editor page for an Outline. A numeric box edits Thickness and is capped at 100 by its
 * Maximum. A colour picker edits Color. Each is captioned by a FocusLabel whose FocusControl names
 * it, so the pairing goes through that property and not through position. The constructor lays the
 * page out once, and Dispose releases its component container.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of an Outline.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class OutlineEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to Outline's Thickness and Color.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown ThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// The editor fields stay null until InitializeComponent has run here.
		/// </summary>
		public OutlineEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The null check lets disposal pass when no container was created. base.Dispose
			// follows in every case, so the base class still gets its own cleanup.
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
			this.ThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// ThicknessNumericUpDown
			// 
			this.ThicknessNumericUpDown.Location = new System.Drawing.Point(72, 8);
			this.ThicknessNumericUpDown.Maximum = new decimal(new int[] {
			100,
			0,
			0,
			0});
			this.ThicknessNumericUpDown.Name = "ThicknessNumericUpDown";
			this.ThicknessNumericUpDown.PropertyName = "Thickness";
			this.ThicknessNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.ThicknessNumericUpDown.TabIndex = 0;
			this.ThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ThicknessNumericUpDown;
			this.label1.Location = new System.Drawing.Point(14, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(58, 15);
			this.label1.Text = "Thickness";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(72, 40);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorPicker;
			this.label2.Location = new System.Drawing.Point(38, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(34, 15);
			this.label2.Text = "Color";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// OutlineEditorPlugIn
			// 
			this.Controls.Add(this.ThicknessNumericUpDown);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label2);
			this.Name = "OutlineEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Outline Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

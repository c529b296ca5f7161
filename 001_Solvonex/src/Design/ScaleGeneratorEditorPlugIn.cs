/*
 * Lays out a page of two edit boxes, two numeric boxes with a maximum of 1000 and a check box,
 * each naming a generator property through PropertyName. FocusLabel captions point at the matching
 * control through FocusControl. The page adds no logic of its own; ScaleDisplayLinearEditorPlugIn
 * creates two of these, for its automatic and its fixed generator.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a tick generator of a scale display. The automatic generator has
	/// DesiredIncrement and MinTextSpacing, the fixed one MajorCount; the boxes of the properties the
	/// edited generator lacks stay disabled.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleGeneratorEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.EditBox DesiredIncrementTextBox;
		private Solvonex.Design.Plugin.EditorControls.EditBox MinTextSpacingTextBox;
		/// <summary>
		/// Maximum is set to 1000 in InitializeComponent, the same cap as MinorCountNumericUpDown.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MajorCountNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MinorCountNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.CheckBox MidIncludedCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleGeneratorEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// components is never assigned, so this branch is skipped and only the base call does
			// work.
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
			this.DesiredIncrementTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.MinTextSpacingTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.MajorCountNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.MinorCountNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.MidIncludedCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// DesiredIncrementTextBox
			// 
			this.DesiredIncrementTextBox.LoadingBegin();
			this.DesiredIncrementTextBox.Location = new System.Drawing.Point(128, 16);
			this.DesiredIncrementTextBox.Name = "DesiredIncrementTextBox";
			this.DesiredIncrementTextBox.PropertyName = "DesiredIncrement";
			this.DesiredIncrementTextBox.Size = new System.Drawing.Size(96, 20);
			this.DesiredIncrementTextBox.TabIndex = 0;
			this.DesiredIncrementTextBox.LoadingEnd();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.DesiredIncrementTextBox;
			this.label1.Location = new System.Drawing.Point(20, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(108, 15);
			this.label1.Text = "Desired Increment";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// MinTextSpacingTextBox
			// 
			this.MinTextSpacingTextBox.LoadingBegin();
			this.MinTextSpacingTextBox.Location = new System.Drawing.Point(128, 40);
			this.MinTextSpacingTextBox.Name = "MinTextSpacingTextBox";
			this.MinTextSpacingTextBox.PropertyName = "MinTextSpacing";
			this.MinTextSpacingTextBox.Size = new System.Drawing.Size(96, 20);
			this.MinTextSpacingTextBox.TabIndex = 1;
			this.MinTextSpacingTextBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.MinTextSpacingTextBox;
			this.label2.Location = new System.Drawing.Point(26, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(102, 15);
			this.label2.Text = "Min Text Spacing";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// MajorCountNumericUpDown
			// 
			this.MajorCountNumericUpDown.Location = new System.Drawing.Point(128, 72);
			this.MajorCountNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MajorCountNumericUpDown.Name = "MajorCountNumericUpDown";
			this.MajorCountNumericUpDown.PropertyName = "MajorCount";
			this.MajorCountNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.MajorCountNumericUpDown.TabIndex = 2;
			this.MajorCountNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.MajorCountNumericUpDown;
			this.label3.Location = new System.Drawing.Point(56, 73);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(72, 15);
			this.label3.Text = "Major Count";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// MinorCountNumericUpDown
			// 
			this.MinorCountNumericUpDown.Location = new System.Drawing.Point(128, 96);
			this.MinorCountNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MinorCountNumericUpDown.Name = "MinorCountNumericUpDown";
			this.MinorCountNumericUpDown.PropertyName = "MinorCount";
			this.MinorCountNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.MinorCountNumericUpDown.TabIndex = 3;
			this.MinorCountNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.MinorCountNumericUpDown;
			this.label4.Location = new System.Drawing.Point(56, 97);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(72, 15);
			this.label4.Text = "Minor Count";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// MidIncludedCheckBox
			// 
			this.MidIncludedCheckBox.Location = new System.Drawing.Point(128, 120);
			this.MidIncludedCheckBox.Name = "MidIncludedCheckBox";
			this.MidIncludedCheckBox.PropertyName = "MidIncluded";
			this.MidIncludedCheckBox.Size = new System.Drawing.Size(104, 24);
			this.MidIncludedCheckBox.TabIndex = 4;
			this.MidIncludedCheckBox.Text = "Mid Included";
			// 
			// ScaleGeneratorEditorPlugIn
			// 
			this.Controls.Add(this.DesiredIncrementTextBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MinTextSpacingTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.MajorCountNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.MinorCountNumericUpDown);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.MidIncludedCheckBox);
			this.Name = "ScaleGeneratorEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 176);
			this.Title = "Generator Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

/*
 * Lays out the designer page for a Stepper: an edit box for StepSize, a Reversed box, a
 * RepeaterEnabled box and numeric editors for RepeaterInitialDelay and RepeaterInterval, each
 * bound through PropertyName. ReversedCheckBox is the only control whose Size the layout leaves
 * unset.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a Stepper: the step size, its direction and the repeater.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class StepperEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox StepSizeTextBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ReversedCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox RepeaterEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// Both repeater editors accept values from 1 to 10000, so a zero delay or interval cannot
		/// be entered here, unlike the peak decay editors, which go up to 60000.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown RepeaterInitialDelayNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown RepeaterIntervalNumericUpDown;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public StepperEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// Managed components are released only when disposing is true, while the base class
			// runs its own cleanup in both cases.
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
			this.StepSizeTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.ReversedCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.RepeaterEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RepeaterInitialDelayNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RepeaterIntervalNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StepSizeTextBox;
			this.label1.Location = new System.Drawing.Point(37, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(55, 15);
			this.label1.Text = "Step Size";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// StepSizeTextBox
			// 
			this.StepSizeTextBox.LoadingBegin();
			this.StepSizeTextBox.Location = new System.Drawing.Point(92, 16);
			this.StepSizeTextBox.Name = "StepSizeTextBox";
			this.StepSizeTextBox.PropertyName = "StepSize";
			this.StepSizeTextBox.Size = new System.Drawing.Size(72, 20);
			this.StepSizeTextBox.TabIndex = 0;
			this.StepSizeTextBox.LoadingEnd();
			// 
			// ReversedCheckBox
			// 
			this.ReversedCheckBox.Location = new System.Drawing.Point(184, 14);
			this.ReversedCheckBox.Name = "ReversedCheckBox";
			this.ReversedCheckBox.PropertyName = "Reversed";
			this.ReversedCheckBox.TabIndex = 1;
			this.ReversedCheckBox.Text = "Reversed";
			// 
			// RepeaterEnabledCheckBox
			// 
			this.RepeaterEnabledCheckBox.Location = new System.Drawing.Point(92, 48);
			this.RepeaterEnabledCheckBox.Name = "RepeaterEnabledCheckBox";
			this.RepeaterEnabledCheckBox.PropertyName = "RepeaterEnabled";
			this.RepeaterEnabledCheckBox.Size = new System.Drawing.Size(136, 24);
			this.RepeaterEnabledCheckBox.TabIndex = 2;
			this.RepeaterEnabledCheckBox.Text = "Repeater Enabled";
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.RepeaterInitialDelayNumericUpDown;
			this.label2.Location = new System.Drawing.Point(12, 82);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(80, 15);
			this.label2.Text = "Initial Delay";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// RepeaterInitialDelayNumericUpDown
			// 
			this.RepeaterInitialDelayNumericUpDown.Location = new System.Drawing.Point(92, 80);
			this.RepeaterInitialDelayNumericUpDown.Maximum = new decimal(new int[] { 10000, 0, 0, 0 });
			this.RepeaterInitialDelayNumericUpDown.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
			this.RepeaterInitialDelayNumericUpDown.Name = "RepeaterInitialDelayNumericUpDown";
			this.RepeaterInitialDelayNumericUpDown.PropertyName = "RepeaterInitialDelay";
			this.RepeaterInitialDelayNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.RepeaterInitialDelayNumericUpDown.TabIndex = 3;
			this.RepeaterInitialDelayNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.RepeaterIntervalNumericUpDown;
			this.label3.Location = new System.Drawing.Point(44, 114);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(48, 15);
			this.label3.Text = "Interval";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// RepeaterIntervalNumericUpDown
			// 
			this.RepeaterIntervalNumericUpDown.Location = new System.Drawing.Point(92, 112);
			this.RepeaterIntervalNumericUpDown.Maximum = new decimal(new int[] { 10000, 0, 0, 0 });
			this.RepeaterIntervalNumericUpDown.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
			this.RepeaterIntervalNumericUpDown.Name = "RepeaterIntervalNumericUpDown";
			this.RepeaterIntervalNumericUpDown.PropertyName = "RepeaterInterval";
			this.RepeaterIntervalNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.RepeaterIntervalNumericUpDown.TabIndex = 4;
			this.RepeaterIntervalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// StepperEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.StepSizeTextBox);
			this.Controls.Add(this.ReversedCheckBox);
			this.Controls.Add(this.RepeaterEnabledCheckBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.RepeaterInitialDelayNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.RepeaterIntervalNumericUpDown);
			this.Name = "StepperEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Stepper Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

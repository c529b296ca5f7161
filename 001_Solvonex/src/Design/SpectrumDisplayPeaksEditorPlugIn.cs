using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for the SpectrumDisplayPeaks: Show, Color, DecayEnabled and the decay times.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class SpectrumDisplayPeaksEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox ShowCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.CheckBox DecayEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown DecayInitialDelayNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown DecayIntervalNumericUpDown;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public SpectrumDisplayPeaksEditorPlugIn()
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
			this.ShowCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.DecayEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.DecayInitialDelayNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.DecayIntervalNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.SuspendLayout();
			// 
			// ShowCheckBox
			// 
			this.ShowCheckBox.Location = new System.Drawing.Point(128, 16);
			this.ShowCheckBox.Name = "ShowCheckBox";
			this.ShowCheckBox.PropertyName = "Show";
			this.ShowCheckBox.Size = new System.Drawing.Size(48, 24);
			this.ShowCheckBox.TabIndex = 0;
			this.ShowCheckBox.Text = "Show";
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorPicker;
			this.label1.Location = new System.Drawing.Point(94, 50);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(128, 48);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 1;
			// 
			// DecayEnabledCheckBox
			// 
			this.DecayEnabledCheckBox.Location = new System.Drawing.Point(128, 80);
			this.DecayEnabledCheckBox.Name = "DecayEnabledCheckBox";
			this.DecayEnabledCheckBox.PropertyName = "DecayEnabled";
			this.DecayEnabledCheckBox.Size = new System.Drawing.Size(102, 24);
			this.DecayEnabledCheckBox.TabIndex = 2;
			this.DecayEnabledCheckBox.Text = "Decay Enabled";
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.DecayInitialDelayNumericUpDown;
			this.label2.Location = new System.Drawing.Point(46, 114);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(82, 15);
			this.label2.Text = "Initial Delay";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// DecayInitialDelayNumericUpDown
			// 
			this.DecayInitialDelayNumericUpDown.Location = new System.Drawing.Point(128, 112);
			this.DecayInitialDelayNumericUpDown.Maximum = new decimal(new int[] {
			60000,
			0,
			0,
			0});
			this.DecayInitialDelayNumericUpDown.Name = "DecayInitialDelayNumericUpDown";
			this.DecayInitialDelayNumericUpDown.PropertyName = "DecayInitialDelay";
			this.DecayInitialDelayNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.DecayInitialDelayNumericUpDown.TabIndex = 3;
			this.DecayInitialDelayNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.DecayIntervalNumericUpDown;
			this.label3.Location = new System.Drawing.Point(76, 146);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(52, 15);
			this.label3.Text = "Interval";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// DecayIntervalNumericUpDown
			// 
			this.DecayIntervalNumericUpDown.Location = new System.Drawing.Point(128, 144);
			this.DecayIntervalNumericUpDown.Maximum = new decimal(new int[] {
			60000,
			0,
			0,
			0});
			this.DecayIntervalNumericUpDown.Name = "DecayIntervalNumericUpDown";
			this.DecayIntervalNumericUpDown.PropertyName = "DecayInterval";
			this.DecayIntervalNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.DecayIntervalNumericUpDown.TabIndex = 4;
			this.DecayIntervalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// SpectrumDisplayPeaksEditorPlugIn
			// 
			this.Controls.Add(this.ShowCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.DecayEnabledCheckBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.DecayInitialDelayNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.DecayIntervalNumericUpDown);
			this.Name = "SpectrumDisplayPeaksEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 184);
			this.Title = "Spectrum Display Peaks Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

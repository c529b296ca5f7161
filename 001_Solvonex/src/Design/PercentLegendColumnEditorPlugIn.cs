using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a column of a PercentLegend: Visible, Margin and WidthMin (in character
	/// widths), with the Format page under it.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PercentLegendColumnEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown WidthMinNumericUpDown;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PercentLegendColumnEditorPlugIn()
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
			this.WidthMinNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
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
			100,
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
			this.label2.FocusControl = this.WidthMinNumericUpDown;
			this.label2.Location = new System.Drawing.Point(70, 82);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(58, 15);
			this.label2.Text = "Width Min";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// WidthMinNumericUpDown
			// 
			this.WidthMinNumericUpDown.Location = new System.Drawing.Point(128, 80);
			this.WidthMinNumericUpDown.Maximum = new decimal(new int[] {
			100,
			0,
			0,
			0});
			this.WidthMinNumericUpDown.Name = "WidthMinNumericUpDown";
			this.WidthMinNumericUpDown.PropertyName = "WidthMin";
			this.WidthMinNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.WidthMinNumericUpDown.TabIndex = 2;
			this.WidthMinNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// PercentLegendColumnEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MarginNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.WidthMinNumericUpDown);
			this.Name = "PercentLegendColumnEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Column Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order of these calls fixes the SubPlugIns indices used in SetSubPlugInsValue.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			AddSubPlugIn(new TextFormatDoubleEditorPlugIn(), "Format", false);
		}

		/// <summary>
		/// Hands each sub-page its part of the PercentLegendColumn in Value, by the indices of CreateSubPlugIns.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			SubPlugIns[0].Value = (Value as PercentLegendColumn).Format;
		}
	}
}

using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of the bevel on a part of a control.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class BevelEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to BevelMargin's Visible, Style, Thickness and
		/// MarginEdge.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ComboBox ThicknessComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginEdgeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public BevelEditorPlugIn()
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
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ThicknessComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginEdgeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(88, 8);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(64, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(88, 40);
			this.StyleComboBox.MaxDropDownItems = 20;
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.StyleComboBox.TabIndex = 1;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(56, 42);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(32, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ThicknessComboBox
			// 
			this.ThicknessComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.ThicknessComboBox.Location = new System.Drawing.Point(88, 72);
			this.ThicknessComboBox.MaxDropDownItems = 20;
			this.ThicknessComboBox.Name = "ThicknessComboBox";
			this.ThicknessComboBox.PropertyName = "Thickness";
			this.ThicknessComboBox.Size = new System.Drawing.Size(136, 21);
			this.ThicknessComboBox.TabIndex = 2;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ThicknessComboBox;
			this.label2.Location = new System.Drawing.Point(30, 74);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(58, 15);
			this.label2.Text = "Thickness";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// MarginEdgeNumericUpDown
			// 
			this.MarginEdgeNumericUpDown.Location = new System.Drawing.Point(88, 104);
			this.MarginEdgeNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginEdgeNumericUpDown.Name = "MarginEdgeNumericUpDown";
			this.MarginEdgeNumericUpDown.PropertyName = "MarginEdge";
			this.MarginEdgeNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.MarginEdgeNumericUpDown.TabIndex = 3;
			this.MarginEdgeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.MarginEdgeNumericUpDown;
			this.label3.Location = new System.Drawing.Point(20, 106);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(68, 15);
			this.label3.Text = "Margin Edge";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// BevelEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ThicknessComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.MarginEdgeNumericUpDown);
			this.Controls.Add(this.label3);
			this.Name = "BevelEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Bevel Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

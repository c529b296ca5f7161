/*
 * Builds the Border page from three labelled editors and, like the bevel pages, disposes
 * components before calling the base. Every control is constructed at the top of
 * InitializeComponent, so each label can take its FocusControl even though that target is
 * configured afterwards.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a control's Border (BorderControl): Style, ThicknessDesired and Margin.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class BorderControlEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// Bound to ThicknessDesired, not Thickness; unlike the bevel pages, neither spin box here
		/// sets a Maximum.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown ThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginNumericUpDown;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// ClockAnalogEditorPlugIn reuses this page as its Border sub-page.
		/// </summary>
		public BorderControlEditorPlugIn()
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
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(80, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(32, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(112, 16);
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.StyleComboBox.TabIndex = 0;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ThicknessNumericUpDown;
			this.label2.Location = new System.Drawing.Point(56, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(56, 15);
			this.label2.Text = "Thickness";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ThicknessNumericUpDown
			// 
			this.ThicknessNumericUpDown.Location = new System.Drawing.Point(112, 48);
			this.ThicknessNumericUpDown.Name = "ThicknessNumericUpDown";
			this.ThicknessNumericUpDown.PropertyName = "ThicknessDesired";
			this.ThicknessNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.ThicknessNumericUpDown.TabIndex = 1;
			this.ThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.MarginNumericUpDown;
			this.label3.Location = new System.Drawing.Point(72, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(40, 15);
			this.label3.Text = "Margin";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// MarginNumericUpDown
			// 
			this.MarginNumericUpDown.Location = new System.Drawing.Point(112, 80);
			this.MarginNumericUpDown.Name = "MarginNumericUpDown";
			this.MarginNumericUpDown.PropertyName = "Margin";
			this.MarginNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.MarginNumericUpDown.TabIndex = 2;
			this.MarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// BorderControlEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ThicknessNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.MarginNumericUpDown);
			this.Name = "BorderControlEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Border Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

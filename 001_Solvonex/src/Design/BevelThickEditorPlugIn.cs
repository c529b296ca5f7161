/*
 * Builds the bevel page from a Style drop-down list, a Thickness spin box capped at 1000 and a
 * Color picker, each with a FocusLabel linked through FocusControl, on a 424 by 152 page titled
 * "Bezel Editor". Dispose frees components when present, then calls the base.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a BevelThick.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class BevelThickEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to BevelThick's Style, Thickness and Color.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		/// <summary>
		/// Unlike the BevelMargin page, Thickness here is a numeric spin box, not a drop-down list.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown ThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// ColorPicker sets no Size, so it keeps the control's default size.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public BevelThickEditorPlugIn()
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
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(72, 8);
			this.StyleComboBox.MaxDropDownItems = 20;
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.StyleComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(40, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(32, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ThicknessNumericUpDown
			// 
			this.ThicknessNumericUpDown.Location = new System.Drawing.Point(72, 40);
			this.ThicknessNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.ThicknessNumericUpDown.Name = "ThicknessNumericUpDown";
			this.ThicknessNumericUpDown.PropertyName = "Thickness";
			this.ThicknessNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.ThicknessNumericUpDown.TabIndex = 1;
			this.ThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ThicknessNumericUpDown;
			this.label2.Location = new System.Drawing.Point(14, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(58, 15);
			this.label2.Text = "Thickness";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(72, 72);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.TabIndex = 2;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.ColorPicker;
			this.label3.Location = new System.Drawing.Point(38, 74);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(34, 15);
			this.label3.Text = "Color";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// BevelThickEditorPlugIn
			// 
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ThicknessNumericUpDown);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label3);
			this.Name = "BevelThickEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Bezel Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

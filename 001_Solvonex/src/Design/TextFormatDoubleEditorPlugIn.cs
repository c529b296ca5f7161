/*
 * Lays out the designer page for a TextFormatDouble: drop-down lists for Style and PrecisionStyle,
 * a numeric editor for Precision, and edit boxes for UnitsText and DateTimeFormat. Each editor is
 * captioned by a FocusLabel whose FocusControl points at it. The page is a flat layout with no
 * sub-pages.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a TextFormatDouble.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class TextFormatDoubleEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to TextFormatDouble's Style, PrecisionStyle, Precision,
		/// UnitsText and DateTimeFormat.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		/// <summary>
		/// The labels are added to Controls right after their editors, numbered in that order from
		/// label1 for Style to label5 for DateTimeFormat.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ComboBox PrecisionStyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// This control limits Precision to a Maximum of 15 and shows its value centered.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown PrecisionNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UnitsTextEditBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.EditBox DateTimeFormatEditBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public TextFormatDoubleEditorPlugIn()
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
			this.PrecisionStyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.PrecisionNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UnitsTextEditBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.DateTimeFormatEditBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(96, 8);
			this.StyleComboBox.MaxDropDownItems = 20;
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(112, 21);
			this.StyleComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(64, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(32, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// PrecisionStyleComboBox
			// 
			this.PrecisionStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.PrecisionStyleComboBox.Location = new System.Drawing.Point(96, 40);
			this.PrecisionStyleComboBox.MaxDropDownItems = 20;
			this.PrecisionStyleComboBox.Name = "PrecisionStyleComboBox";
			this.PrecisionStyleComboBox.PropertyName = "PrecisionStyle";
			this.PrecisionStyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.PrecisionStyleComboBox.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.PrecisionStyleComboBox;
			this.label2.Location = new System.Drawing.Point(14, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(82, 15);
			this.label2.Text = "Precision Style";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// PrecisionNumericUpDown
			// 
			this.PrecisionNumericUpDown.Location = new System.Drawing.Point(96, 72);
			this.PrecisionNumericUpDown.Maximum = new decimal(new int[] {
			15,
			0,
			0,
			0});
			this.PrecisionNumericUpDown.Name = "PrecisionNumericUpDown";
			this.PrecisionNumericUpDown.PropertyName = "Precision";
			this.PrecisionNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.PrecisionNumericUpDown.TabIndex = 2;
			this.PrecisionNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.PrecisionNumericUpDown;
			this.label3.Location = new System.Drawing.Point(44, 74);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(52, 15);
			this.label3.Text = "Precision";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// UnitsTextEditBox
			// 
			this.UnitsTextEditBox.LoadingBegin();
			this.UnitsTextEditBox.Location = new System.Drawing.Point(96, 104);
			this.UnitsTextEditBox.Name = "UnitsTextEditBox";
			this.UnitsTextEditBox.PropertyName = "UnitsText";
			this.UnitsTextEditBox.Size = new System.Drawing.Size(80, 20);
			this.UnitsTextEditBox.TabIndex = 3;
			this.UnitsTextEditBox.LoadingEnd();
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.UnitsTextEditBox;
			this.label4.Location = new System.Drawing.Point(38, 106);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(58, 15);
			this.label4.Text = "Units Text";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// DateTimeFormatEditBox
			// 
			this.DateTimeFormatEditBox.LoadingBegin();
			this.DateTimeFormatEditBox.Location = new System.Drawing.Point(96, 136);
			this.DateTimeFormatEditBox.Name = "DateTimeFormatEditBox";
			this.DateTimeFormatEditBox.PropertyName = "DateTimeFormat";
			this.DateTimeFormatEditBox.Size = new System.Drawing.Size(112, 20);
			this.DateTimeFormatEditBox.TabIndex = 4;
			this.DateTimeFormatEditBox.LoadingEnd();
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.DateTimeFormatEditBox;
			this.label5.Location = new System.Drawing.Point(2, 138);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(94, 15);
			this.label5.Text = "Date Time Format";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// TextFormatDoubleEditorPlugIn
			// 
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.PrecisionStyleComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.PrecisionNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.UnitsTextEditBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.DateTimeFormatEditBox);
			this.Controls.Add(this.label5);
			this.Name = "TextFormatDoubleEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 176);
			this.Title = "Text Format Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

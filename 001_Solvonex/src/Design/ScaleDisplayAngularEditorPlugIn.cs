/*
 * Builds the top page of an angular scale display editor and hangs six sub-pages beneath it.
 * InitializeComponent places check boxes, drop-down lists, a numeric box and an edit box, each
 * tagged with a PropertyName. CreateSubPlugIns registers two generator pages, a text format page
 * and three tick pages. SetSubPlugInsValue later hands each sub-page the matching child object
 * read from the ScaleDisplayAngular in Value, so the two methods must list their pages in the same
 * order.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for an angular scale display, with sub-pages for its generators, label format
	/// and ticks.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleDisplayAngularEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox GeneratorStyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ComboBox TextAlignmentComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		/// <summary>
		/// At 72 pixels it is narrower than the other fields, so StartRefEnabledCheckBox fits
		/// beside it on the same row: the box ends at x 200 and the check box starts at x 208.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.EditBox StartRefValueTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.CheckBox StartRefEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox LineInnerVisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox LineOuterVisibleCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleDisplayAngularEditorPlugIn()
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
			this.GeneratorStyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextAlignmentComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.StartRefValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.StartRefEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.LineInnerVisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.LineOuterVisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(128, 8);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(74, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// GeneratorStyleComboBox
			// 
			this.GeneratorStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.GeneratorStyleComboBox.Location = new System.Drawing.Point(128, 40);
			this.GeneratorStyleComboBox.MaxDropDownItems = 20;
			this.GeneratorStyleComboBox.Name = "GeneratorStyleComboBox";
			this.GeneratorStyleComboBox.PropertyName = "GeneratorStyle";
			this.GeneratorStyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.GeneratorStyleComboBox.TabIndex = 1;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.GeneratorStyleComboBox;
			this.label1.Location = new System.Drawing.Point(30, 42);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(98, 15);
			this.label1.Text = "Generator Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// MarginNumericUpDown
			// 
			this.MarginNumericUpDown.Location = new System.Drawing.Point(128, 72);
			this.MarginNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginNumericUpDown.Name = "MarginNumericUpDown";
			this.MarginNumericUpDown.PropertyName = "Margin";
			this.MarginNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.MarginNumericUpDown.TabIndex = 2;
			this.MarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.MarginNumericUpDown;
			this.label2.Location = new System.Drawing.Point(84, 74);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(44, 15);
			this.label2.Text = "Margin";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// TextAlignmentComboBox
			// 
			this.TextAlignmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.TextAlignmentComboBox.Location = new System.Drawing.Point(128, 104);
			this.TextAlignmentComboBox.MaxDropDownItems = 20;
			this.TextAlignmentComboBox.Name = "TextAlignmentComboBox";
			this.TextAlignmentComboBox.PropertyName = "TextAlignment";
			this.TextAlignmentComboBox.Size = new System.Drawing.Size(136, 21);
			this.TextAlignmentComboBox.TabIndex = 3;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.TextAlignmentComboBox;
			this.label3.Location = new System.Drawing.Point(36, 106);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(92, 15);
			this.label3.Text = "Text Alignment";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// StartRefValueTextBox
			// 
			this.StartRefValueTextBox.LoadingBegin();
			this.StartRefValueTextBox.Location = new System.Drawing.Point(128, 136);
			this.StartRefValueTextBox.Name = "StartRefValueTextBox";
			this.StartRefValueTextBox.PropertyName = "StartRefValue";
			this.StartRefValueTextBox.Size = new System.Drawing.Size(72, 20);
			this.StartRefValueTextBox.TabIndex = 4;
			this.StartRefValueTextBox.LoadingEnd();
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.StartRefValueTextBox;
			this.label4.Location = new System.Drawing.Point(30, 138);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(98, 15);
			this.label4.Text = "Start Ref Value";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// StartRefEnabledCheckBox
			// 
			this.StartRefEnabledCheckBox.Location = new System.Drawing.Point(208, 134);
			this.StartRefEnabledCheckBox.Name = "StartRefEnabledCheckBox";
			this.StartRefEnabledCheckBox.PropertyName = "StartRefEnabled";
			this.StartRefEnabledCheckBox.Size = new System.Drawing.Size(74, 24);
			this.StartRefEnabledCheckBox.TabIndex = 5;
			this.StartRefEnabledCheckBox.Text = "Enabled";
			// 
			// LineInnerVisibleCheckBox
			// 
			this.LineInnerVisibleCheckBox.Location = new System.Drawing.Point(296, 8);
			this.LineInnerVisibleCheckBox.Name = "LineInnerVisibleCheckBox";
			this.LineInnerVisibleCheckBox.PropertyName = "LineInnerVisible";
			this.LineInnerVisibleCheckBox.Size = new System.Drawing.Size(128, 24);
			this.LineInnerVisibleCheckBox.TabIndex = 6;
			this.LineInnerVisibleCheckBox.Text = "Line Inner Visible";
			// 
			// LineOuterVisibleCheckBox
			// 
			this.LineOuterVisibleCheckBox.Location = new System.Drawing.Point(296, 32);
			this.LineOuterVisibleCheckBox.Name = "LineOuterVisibleCheckBox";
			this.LineOuterVisibleCheckBox.PropertyName = "LineOuterVisible";
			this.LineOuterVisibleCheckBox.Size = new System.Drawing.Size(128, 24);
			this.LineOuterVisibleCheckBox.TabIndex = 7;
			this.LineOuterVisibleCheckBox.Text = "Line Outer Visible";
			// 
			// ScaleDisplayAngularEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.GeneratorStyleComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.MarginNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.TextAlignmentComboBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.StartRefValueTextBox);
			this.Controls.Add(this.StartRefEnabledCheckBox);
			this.Controls.Add(this.LineInnerVisibleCheckBox);
			this.Controls.Add(this.LineOuterVisibleCheckBox);
			this.Name = "ScaleDisplayAngularEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 176);
			this.Title = "Scale Display Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order here fixes the SubPlugIns indexes that SetSubPlugInsValue uses.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			AddSubPlugIn(new ScaleGeneratorEditorPlugIn(), "Generator Auto", false);
			AddSubPlugIn(new ScaleGeneratorEditorPlugIn(), "Generator Fixed", false);
			AddSubPlugIn(new TextFormatDoubleEditorPlugIn(), "Text Format", false);
			// These three pages share one type, as do the two generator pages, so a reorder here
			// that is not matched in SetSubPlugInsValue still compiles and runs but shows the
			// wrong tick object under a title.
			AddSubPlugIn(new ScaleTickEditorPlugIn(), "Tick Minor", false);
			AddSubPlugIn(new ScaleTickEditorPlugIn(), "Tick Mid", false);
			AddSubPlugIn(new ScaleTickEditorPlugIn(), "Tick Major", false);
		}

		public override void SetSubPlugInsValue()
		{
			// The cast throws InvalidCastException if Value holds another type; a null Value
			// passes the cast but fails on the first property read.
			ScaleDisplayAngular display = (ScaleDisplayAngular)Value;
			SubPlugIns[0].Value = display.GeneratorAuto;
			SubPlugIns[1].Value = display.GeneratorFixed;
			SubPlugIns[2].Value = display.TextFormatting;
			SubPlugIns[3].Value = display.TickMinor;
			SubPlugIns[4].Value = display.TickMid;
			SubPlugIns[5].Value = display.TickMajor;
		}
	}
}

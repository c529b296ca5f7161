/*
 * Lays out an editor page of check boxes, drop-down lists, a numeric box and edit boxes, each
 * given a PropertyName, with FocusLabel captions tied to their controls through FocusControl.
 * CreateSubPlugIns adds six sub-pages in a fixed order. SetSubPlugInsValue then casts Value to
 * ScaleDisplayLinear and hands each sub-page the matching member by that same index. It relies on
 * CreateSubPlugIns having filled SubPlugIns first, and the two methods must be kept in step.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a linear scale display, with sub-pages for its generators, label format
	/// and ticks.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleDisplayLinearEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AntiAliasEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox GeneratorStyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox DirectionComboBox;
		/// <summary>
		/// InitializeComponent caps this at 1000: the decimal built from {1000, 0, 0, 0} is 1000
		/// with scale 0.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.ComboBox TextAlignmentComboBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox TextRotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.EditBox TextWidthMinValueTextBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox TextWidthMinAutoCheckBox;
		private Solvonex.Design.Plugin.EditorControls.EditBox StartRefValueTextBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox StartRefEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox LineInnerVisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox LineOuterVisibleCheckBox;
		/// <summary>
		/// Captions; each label's FocusControl points at the control it names.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label7;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleDisplayLinearEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// InitializeComponent never assigns components, so it stays null and this guard keeps
			// Dispose from calling through a null reference.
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
			this.AntiAliasEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.GeneratorStyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.DirectionComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.MarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.TextAlignmentComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.TextRotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.TextWidthMinValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.TextWidthMinAutoCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.StartRefValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.StartRefEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.LineInnerVisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.LineOuterVisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(128, 8);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(72, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// AntiAliasEnabledCheckBox
			// 
			this.AntiAliasEnabledCheckBox.Location = new System.Drawing.Point(216, 8);
			this.AntiAliasEnabledCheckBox.Name = "AntiAliasEnabledCheckBox";
			this.AntiAliasEnabledCheckBox.PropertyName = "AntiAliasEnabled";
			this.AntiAliasEnabledCheckBox.Size = new System.Drawing.Size(104, 24);
			this.AntiAliasEnabledCheckBox.TabIndex = 1;
			this.AntiAliasEnabledCheckBox.Text = "Anti Alias";
			// 
			// GeneratorStyleComboBox
			// 
			this.GeneratorStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.GeneratorStyleComboBox.Location = new System.Drawing.Point(128, 40);
			this.GeneratorStyleComboBox.Name = "GeneratorStyleComboBox";
			this.GeneratorStyleComboBox.PropertyName = "GeneratorStyle";
			this.GeneratorStyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.GeneratorStyleComboBox.TabIndex = 2;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.GeneratorStyleComboBox;
			this.label1.Location = new System.Drawing.Point(32, 42);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(96, 15);
			this.label1.Text = "Generator Style";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// DirectionComboBox
			// 
			this.DirectionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.DirectionComboBox.Location = new System.Drawing.Point(128, 64);
			this.DirectionComboBox.Name = "DirectionComboBox";
			this.DirectionComboBox.PropertyName = "Direction";
			this.DirectionComboBox.Size = new System.Drawing.Size(136, 21);
			this.DirectionComboBox.TabIndex = 3;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.DirectionComboBox;
			this.label2.Location = new System.Drawing.Point(67, 66);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(61, 15);
			this.label2.Text = "Direction";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// MarginNumericUpDown
			// 
			this.MarginNumericUpDown.Location = new System.Drawing.Point(128, 88);
			this.MarginNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.MarginNumericUpDown.Name = "MarginNumericUpDown";
			this.MarginNumericUpDown.PropertyName = "Margin";
			this.MarginNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.MarginNumericUpDown.TabIndex = 4;
			this.MarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.MarginNumericUpDown;
			this.label3.Location = new System.Drawing.Point(85, 89);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(43, 15);
			this.label3.Text = "Margin";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// TextAlignmentComboBox
			// 
			this.TextAlignmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.TextAlignmentComboBox.Location = new System.Drawing.Point(128, 120);
			this.TextAlignmentComboBox.Name = "TextAlignmentComboBox";
			this.TextAlignmentComboBox.PropertyName = "TextAlignment";
			this.TextAlignmentComboBox.Size = new System.Drawing.Size(136, 21);
			this.TextAlignmentComboBox.TabIndex = 5;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.TextAlignmentComboBox;
			this.label4.Location = new System.Drawing.Point(38, 122);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(90, 15);
			this.label4.Text = "Text Alignment";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// TextRotationComboBox
			// 
			this.TextRotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.TextRotationComboBox.Location = new System.Drawing.Point(128, 144);
			this.TextRotationComboBox.Name = "TextRotationComboBox";
			this.TextRotationComboBox.PropertyName = "TextRotation";
			this.TextRotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.TextRotationComboBox.TabIndex = 6;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.TextRotationComboBox;
			this.label5.Location = new System.Drawing.Point(44, 146);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(84, 15);
			this.label5.Text = "Text Rotation";
			this.label5.UpdateFrameRate = 50D;
			this.label5.LoadingEnd();
			// 
			// TextWidthMinValueTextBox
			// 
			this.TextWidthMinValueTextBox.LoadingBegin();
			this.TextWidthMinValueTextBox.Location = new System.Drawing.Point(128, 176);
			this.TextWidthMinValueTextBox.Name = "TextWidthMinValueTextBox";
			this.TextWidthMinValueTextBox.PropertyName = "TextWidthMinValue";
			this.TextWidthMinValueTextBox.Size = new System.Drawing.Size(56, 20);
			this.TextWidthMinValueTextBox.TabIndex = 7;
			this.TextWidthMinValueTextBox.LoadingEnd();
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.TextWidthMinValueTextBox;
			this.label6.Location = new System.Drawing.Point(38, 178);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(90, 15);
			this.label6.Text = "Text Width Min";
			this.label6.UpdateFrameRate = 50D;
			this.label6.LoadingEnd();
			// 
			// TextWidthMinAutoCheckBox
			// 
			this.TextWidthMinAutoCheckBox.Location = new System.Drawing.Point(200, 174);
			this.TextWidthMinAutoCheckBox.Name = "TextWidthMinAutoCheckBox";
			this.TextWidthMinAutoCheckBox.PropertyName = "TextWidthMinAuto";
			this.TextWidthMinAutoCheckBox.Size = new System.Drawing.Size(104, 24);
			this.TextWidthMinAutoCheckBox.TabIndex = 8;
			this.TextWidthMinAutoCheckBox.Text = "Auto";
			// 
			// StartRefValueTextBox
			// 
			this.StartRefValueTextBox.LoadingBegin();
			this.StartRefValueTextBox.Location = new System.Drawing.Point(128, 208);
			this.StartRefValueTextBox.Name = "StartRefValueTextBox";
			this.StartRefValueTextBox.PropertyName = "StartRefValue";
			this.StartRefValueTextBox.Size = new System.Drawing.Size(56, 20);
			this.StartRefValueTextBox.TabIndex = 9;
			this.StartRefValueTextBox.LoadingEnd();
			// 
			// label7
			// 
			this.label7.LoadingBegin();
			this.label7.FocusControl = this.StartRefValueTextBox;
			this.label7.Location = new System.Drawing.Point(32, 210);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(96, 15);
			this.label7.Text = "Start Reference";
			this.label7.UpdateFrameRate = 50D;
			this.label7.LoadingEnd();
			// 
			// StartRefEnabledCheckBox
			// 
			this.StartRefEnabledCheckBox.Location = new System.Drawing.Point(200, 206);
			this.StartRefEnabledCheckBox.Name = "StartRefEnabledCheckBox";
			this.StartRefEnabledCheckBox.PropertyName = "StartRefEnabled";
			this.StartRefEnabledCheckBox.Size = new System.Drawing.Size(104, 24);
			this.StartRefEnabledCheckBox.TabIndex = 10;
			this.StartRefEnabledCheckBox.Text = "Enabled";
			// 
			// LineInnerVisibleCheckBox
			// 
			this.LineInnerVisibleCheckBox.Location = new System.Drawing.Point(128, 240);
			this.LineInnerVisibleCheckBox.Name = "LineInnerVisibleCheckBox";
			this.LineInnerVisibleCheckBox.PropertyName = "LineInnerVisible";
			this.LineInnerVisibleCheckBox.Size = new System.Drawing.Size(104, 24);
			this.LineInnerVisibleCheckBox.TabIndex = 11;
			this.LineInnerVisibleCheckBox.Text = "Inner Line";
			// 
			// LineOuterVisibleCheckBox
			// 
			this.LineOuterVisibleCheckBox.Location = new System.Drawing.Point(232, 240);
			this.LineOuterVisibleCheckBox.Name = "LineOuterVisibleCheckBox";
			this.LineOuterVisibleCheckBox.PropertyName = "LineOuterVisible";
			this.LineOuterVisibleCheckBox.Size = new System.Drawing.Size(104, 24);
			this.LineOuterVisibleCheckBox.TabIndex = 12;
			this.LineOuterVisibleCheckBox.Text = "Outer Line";
			// 
			// ScaleDisplayLinearEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.AntiAliasEnabledCheckBox);
			this.Controls.Add(this.GeneratorStyleComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.DirectionComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.MarginNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.TextAlignmentComboBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.TextRotationComboBox);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.TextWidthMinValueTextBox);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.TextWidthMinAutoCheckBox);
			this.Controls.Add(this.StartRefValueTextBox);
			this.Controls.Add(this.label7);
			this.Controls.Add(this.StartRefEnabledCheckBox);
			this.Controls.Add(this.LineInnerVisibleCheckBox);
			this.Controls.Add(this.LineOuterVisibleCheckBox);
			this.Name = "ScaleDisplayLinearEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 272);
			this.Title = "Scale Display Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order here fixes the SubPlugIns indexes that SetSubPlugInsValue uses.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			// Indexes 0 and 1 get the same page type and differ only in caption and in the object
			// SetSubPlugInsValue assigns them.
			AddSubPlugIn(new ScaleGeneratorEditorPlugIn(), "Generator Auto", false);
			AddSubPlugIn(new ScaleGeneratorEditorPlugIn(), "Generator Fixed", false);
			AddSubPlugIn(new TextFormatDoubleEditorPlugIn(), "Text Format", false);
			// Indexes 3 to 5 share ScaleTickEditorPlugIn and are told apart only by caption and
			// assigned object.
			AddSubPlugIn(new ScaleTickEditorPlugIn(), "Tick Minor", false);
			AddSubPlugIn(new ScaleTickEditorPlugIn(), "Tick Mid", false);
			AddSubPlugIn(new ScaleTickEditorPlugIn(), "Tick Major", false);
		}

		public override void SetSubPlugInsValue()
		{
			// The cast throws if Value holds another type, and a null Value passes the cast but
			// fails at the first member access below.
			ScaleDisplayLinear display = (ScaleDisplayLinear)Value;
			// Each index must match the AddSubPlugIn order; swapping two lines here would, for
			// example, put GeneratorFixed under the Generator Auto caption.
			SubPlugIns[0].Value = display.GeneratorAuto;
			SubPlugIns[1].Value = display.GeneratorFixed;
			SubPlugIns[2].Value = display.TextFormatting;
			SubPlugIns[3].Value = display.TickMinor;
			SubPlugIns[4].Value = display.TickMid;
			SubPlugIns[5].Value = display.TickMajor;
		}
	}
}

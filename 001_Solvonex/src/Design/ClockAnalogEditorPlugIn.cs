/*
 * Builds the ClockAnalog page: colour pickers, a font button, a Rotation list, AutoUpdate and
 * AutoSize check boxes and an UpdateFrameRate edit box on the left, with bezel and hand editors in
 * two group boxes on the right. CreateSubPlugIns then adds a Value page and a Border page, and
 * SetSubPlugInsValue hands each one the matching part of the clock held in Value.
 * SetSubPlugInsValue reads SubPlugIns by position, so both pages must already have been added, in
 * that order.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for ClockAnalog: its colours, bezel and hands, with the Value and Border pages
	/// under it.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ClockAnalogEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// Bound to Color, which is edited separately from FaceColor, BackColor and ForeColor.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker FaceColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoUpdateCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		/// <summary>
		/// It is set up between LoadingBegin and LoadingEnd; focusLabel2 labels it on the left, and
		/// focusLabel3, aligned Right, shows the "(Max = 50)" note beside it.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown BezelOuterThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown BezelInnerThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label7;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BezelColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label8;
		/// <summary>
		/// Child Locations are relative to the group box, and TabIndex restarts at 0 inside each
		/// group; the group itself takes tab slot 9, and groupBox2 takes slot 10.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox1;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown HourHandSizeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label9;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown MinuteHandSizeNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label10;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker HourHandColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label11;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker MinuteHandColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label12;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker SecondHandColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label13;
		/// <summary>
		/// The Hands group sizes only the hour and minute hands; the second hand gets only a
		/// colour.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox2;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ClockAnalogEditorPlugIn()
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
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.FaceColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.AutoUpdateCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BezelOuterThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BezelInnerThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BezelColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.HourHandSizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label9 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MinuteHandSizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label10 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.HourHandColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label11 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MinuteHandColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label12 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SecondHandColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label13 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(120, 16);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorPicker;
			this.label1.Location = new System.Drawing.Point(86, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// FaceColorPicker
			// 
			this.FaceColorPicker.Location = new System.Drawing.Point(120, 48);
			this.FaceColorPicker.Name = "FaceColorPicker";
			this.FaceColorPicker.PropertyName = "FaceColor";
			this.FaceColorPicker.Size = new System.Drawing.Size(136, 21);
			this.FaceColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.FaceColorPicker;
			this.label2.Location = new System.Drawing.Point(62, 51);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(58, 15);
			this.label2.Text = "Face Color";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(120, 80);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 2;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.BackColorPicker;
			this.label3.Location = new System.Drawing.Point(59, 83);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(61, 15);
			this.label3.Text = "Back Color";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(120, 112);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 3;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ForeColorPicker;
			this.label4.Location = new System.Drawing.Point(61, 115);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(59, 15);
			this.label4.Text = "Fore Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(120, 144);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 4;
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(120, 184);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 5;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.RotationComboBox;
			this.label5.Location = new System.Drawing.Point(71, 187);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(49, 15);
			this.label5.Text = "Rotation";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// AutoUpdateCheckBox
			// 
			this.AutoUpdateCheckBox.Location = new System.Drawing.Point(120, 216);
			this.AutoUpdateCheckBox.Name = "AutoUpdateCheckBox";
			this.AutoUpdateCheckBox.PropertyName = "AutoUpdate";
			this.AutoUpdateCheckBox.Size = new System.Drawing.Size(104, 24);
			this.AutoUpdateCheckBox.TabIndex = 6;
			this.AutoUpdateCheckBox.Text = "Auto Update";
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(120, 240);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.Size = new System.Drawing.Size(104, 24);
			this.AutoSizeCheckBox.TabIndex = 7;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(120, 272);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 8;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(16, 274);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(160, 274);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// BezelOuterThicknessNumericUpDown
			// 
			this.BezelOuterThicknessNumericUpDown.Location = new System.Drawing.Point(112, 24);
			this.BezelOuterThicknessNumericUpDown.Name = "BezelOuterThicknessNumericUpDown";
			this.BezelOuterThicknessNumericUpDown.PropertyName = "BezelOuterThickness";
			this.BezelOuterThicknessNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.BezelOuterThicknessNumericUpDown.TabIndex = 0;
			this.BezelOuterThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.BezelOuterThicknessNumericUpDown;
			this.label6.Location = new System.Drawing.Point(24, 25);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(88, 15);
			this.label6.Text = "Outer Thickness";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// BezelInnerThicknessNumericUpDown
			// 
			this.BezelInnerThicknessNumericUpDown.Location = new System.Drawing.Point(112, 48);
			this.BezelInnerThicknessNumericUpDown.Name = "BezelInnerThicknessNumericUpDown";
			this.BezelInnerThicknessNumericUpDown.PropertyName = "BezelInnerThickness";
			this.BezelInnerThicknessNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.BezelInnerThicknessNumericUpDown.TabIndex = 1;
			this.BezelInnerThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label7
			// 
			this.label7.LoadingBegin();
			this.label7.FocusControl = this.BezelInnerThicknessNumericUpDown;
			this.label7.Location = new System.Drawing.Point(26, 49);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(86, 15);
			this.label7.Text = "Inner Thickness";
			this.label7.UpdateFrameRate = 50;
			this.label7.LoadingEnd();
			// 
			// BezelColorPicker
			// 
			this.BezelColorPicker.Location = new System.Drawing.Point(112, 72);
			this.BezelColorPicker.Name = "BezelColorPicker";
			this.BezelColorPicker.PropertyName = "BezelColor";
			this.BezelColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BezelColorPicker.TabIndex = 2;
			// 
			// label8
			// 
			this.label8.LoadingBegin();
			this.label8.FocusControl = this.BezelColorPicker;
			this.label8.Location = new System.Drawing.Point(78, 75);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(34, 15);
			this.label8.Text = "Color";
			this.label8.UpdateFrameRate = 50;
			this.label8.LoadingEnd();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.BezelOuterThicknessNumericUpDown);
			this.groupBox1.Controls.Add(this.label6);
			this.groupBox1.Controls.Add(this.BezelInnerThicknessNumericUpDown);
			this.groupBox1.Controls.Add(this.label7);
			this.groupBox1.Controls.Add(this.BezelColorPicker);
			this.groupBox1.Controls.Add(this.label8);
			this.groupBox1.Location = new System.Drawing.Point(304, 8);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(264, 104);
			this.groupBox1.TabIndex = 9;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Bezel";
			// 
			// HourHandSizeNumericUpDown
			// 
			this.HourHandSizeNumericUpDown.Location = new System.Drawing.Point(112, 24);
			this.HourHandSizeNumericUpDown.Name = "HourHandSizeNumericUpDown";
			this.HourHandSizeNumericUpDown.PropertyName = "HourHandSize";
			this.HourHandSizeNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.HourHandSizeNumericUpDown.TabIndex = 0;
			this.HourHandSizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label9
			// 
			this.label9.LoadingBegin();
			this.label9.FocusControl = this.HourHandSizeNumericUpDown;
			this.label9.Location = new System.Drawing.Point(56, 25);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(56, 15);
			this.label9.Text = "Hour Size";
			this.label9.UpdateFrameRate = 50;
			this.label9.LoadingEnd();
			// 
			// MinuteHandSizeNumericUpDown
			// 
			this.MinuteHandSizeNumericUpDown.Location = new System.Drawing.Point(112, 48);
			this.MinuteHandSizeNumericUpDown.Name = "MinuteHandSizeNumericUpDown";
			this.MinuteHandSizeNumericUpDown.PropertyName = "MinuteHandSize";
			this.MinuteHandSizeNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.MinuteHandSizeNumericUpDown.TabIndex = 1;
			this.MinuteHandSizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label10
			// 
			this.label10.LoadingBegin();
			this.label10.FocusControl = this.MinuteHandSizeNumericUpDown;
			this.label10.Location = new System.Drawing.Point(46, 49);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(66, 15);
			this.label10.Text = "Minute Size";
			this.label10.UpdateFrameRate = 50;
			this.label10.LoadingEnd();
			// 
			// HourHandColorPicker
			// 
			this.HourHandColorPicker.Location = new System.Drawing.Point(112, 72);
			this.HourHandColorPicker.Name = "HourHandColorPicker";
			this.HourHandColorPicker.PropertyName = "HourHandColor";
			this.HourHandColorPicker.Size = new System.Drawing.Size(136, 21);
			this.HourHandColorPicker.TabIndex = 2;
			// 
			// label11
			// 
			this.label11.LoadingBegin();
			this.label11.FocusControl = this.HourHandColorPicker;
			this.label11.Location = new System.Drawing.Point(51, 75);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(61, 15);
			this.label11.Text = "Hour Color";
			this.label11.UpdateFrameRate = 50;
			this.label11.LoadingEnd();
			// 
			// MinuteHandColorPicker
			// 
			this.MinuteHandColorPicker.Location = new System.Drawing.Point(112, 96);
			this.MinuteHandColorPicker.Name = "MinuteHandColorPicker";
			this.MinuteHandColorPicker.PropertyName = "MinuteHandColor";
			this.MinuteHandColorPicker.Size = new System.Drawing.Size(136, 21);
			this.MinuteHandColorPicker.TabIndex = 3;
			// 
			// label12
			// 
			this.label12.LoadingBegin();
			this.label12.FocusControl = this.MinuteHandColorPicker;
			this.label12.Location = new System.Drawing.Point(41, 99);
			this.label12.Name = "label12";
			this.label12.Size = new System.Drawing.Size(71, 15);
			this.label12.Text = "Minute Color";
			this.label12.UpdateFrameRate = 50;
			this.label12.LoadingEnd();
			// 
			// SecondHandColorPicker
			// 
			this.SecondHandColorPicker.Location = new System.Drawing.Point(112, 120);
			this.SecondHandColorPicker.Name = "SecondHandColorPicker";
			this.SecondHandColorPicker.PropertyName = "SecondHandColor";
			this.SecondHandColorPicker.Size = new System.Drawing.Size(136, 21);
			this.SecondHandColorPicker.TabIndex = 4;
			// 
			// label13
			// 
			this.label13.LoadingBegin();
			this.label13.FocusControl = this.SecondHandColorPicker;
			this.label13.Location = new System.Drawing.Point(37, 123);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(75, 15);
			this.label13.Text = "Second Color";
			this.label13.UpdateFrameRate = 50;
			this.label13.LoadingEnd();
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.HourHandSizeNumericUpDown);
			this.groupBox2.Controls.Add(this.label9);
			this.groupBox2.Controls.Add(this.MinuteHandSizeNumericUpDown);
			this.groupBox2.Controls.Add(this.label10);
			this.groupBox2.Controls.Add(this.HourHandColorPicker);
			this.groupBox2.Controls.Add(this.label11);
			this.groupBox2.Controls.Add(this.MinuteHandColorPicker);
			this.groupBox2.Controls.Add(this.label12);
			this.groupBox2.Controls.Add(this.SecondHandColorPicker);
			this.groupBox2.Controls.Add(this.label13);
			this.groupBox2.Location = new System.Drawing.Point(304, 120);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(264, 152);
			this.groupBox2.TabIndex = 10;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Hands";
			// 
			// ClockAnalogEditorPlugIn
			// 
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.FaceColorPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.FontButton);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.AutoUpdateCheckBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.groupBox2);
			this.Name = "ClockAnalogEditorPlugIn";
			this.Size = new System.Drawing.Size(584, 312);
			this.Title = "Clock Analog Editor";
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The sub-pages are added in this order, and SetSubPlugInsValue fills them by index.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			// Swapping these two calls would send the clock's Value to the Border page and its
			// Border to the date-time page in SetSubPlugInsValue.
			AddSubPlugIn(new ValueDateTimeEditorPlugIn(), "Value", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}

		/// <summary>
		/// Value is the ClockAnalog being edited; index 0 is Value, 1 Border.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			// Value must be a ClockAnalog: for any other object the as cast yields null, and
			// reading .Value throws NullReferenceException.
			SubPlugIns[0].Value = (Value as ClockAnalog).Value;
			SubPlugIns[1].Value = (Value as ClockAnalog).Border;
		}
	}
}

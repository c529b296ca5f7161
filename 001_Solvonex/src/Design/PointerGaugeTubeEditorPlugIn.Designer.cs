using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	public partial class PointerGaugeTubeEditorPlugIn
	{
		private Solvonex.Design.Plugin.EditorControls.ColorPicker FillColorPicker;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker WallColorPicker;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown WallThicknessNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown WidthNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown TiltNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.ComboBox AlignmentComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support, do not modify the contents of this
		/// method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.FillColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.WallColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.WallThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.WidthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.TiltNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.AlignmentComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// FillColorPicker
			// 
			this.FillColorPicker.Location = new System.Drawing.Point(128, 16);
			this.FillColorPicker.Name = "FillColorPicker";
			this.FillColorPicker.PropertyName = "FillColor";
			this.FillColorPicker.Size = new System.Drawing.Size(136, 21);
			this.FillColorPicker.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.FillColorPicker;
			this.label1.Location = new System.Drawing.Point(61, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(67, 15);
			this.label1.Text = "Fill Color";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// WallColorPicker
			// 
			this.WallColorPicker.Location = new System.Drawing.Point(128, 40);
			this.WallColorPicker.Name = "WallColorPicker";
			this.WallColorPicker.PropertyName = "WallColor";
			this.WallColorPicker.Size = new System.Drawing.Size(136, 21);
			this.WallColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.WallColorPicker;
			this.label2.Location = new System.Drawing.Point(61, 43);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(67, 15);
			this.label2.Text = "Wall Color";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// WallThicknessNumericUpDown
			// 
			this.WallThicknessNumericUpDown.Location = new System.Drawing.Point(128, 72);
			this.WallThicknessNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.WallThicknessNumericUpDown.Name = "WallThicknessNumericUpDown";
			this.WallThicknessNumericUpDown.PropertyName = "WallThickness";
			this.WallThicknessNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.WallThicknessNumericUpDown.TabIndex = 2;
			this.WallThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.WallThicknessNumericUpDown;
			this.label3.Location = new System.Drawing.Point(38, 73);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(90, 15);
			this.label3.Text = "Wall Thickness";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// WidthNumericUpDown
			// 
			this.WidthNumericUpDown.Location = new System.Drawing.Point(128, 96);
			this.WidthNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.WidthNumericUpDown.Name = "WidthNumericUpDown";
			this.WidthNumericUpDown.PropertyName = "Width";
			this.WidthNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.WidthNumericUpDown.TabIndex = 3;
			this.WidthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.WidthNumericUpDown;
			this.label4.Location = new System.Drawing.Point(91, 97);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(37, 15);
			this.label4.Text = "Width";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// TiltNumericUpDown
			// 
			this.TiltNumericUpDown.Location = new System.Drawing.Point(128, 120);
			this.TiltNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.TiltNumericUpDown.Name = "TiltNumericUpDown";
			this.TiltNumericUpDown.PropertyName = "Tilt";
			this.TiltNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.TiltNumericUpDown.TabIndex = 4;
			this.TiltNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.TiltNumericUpDown;
			this.label5.Location = new System.Drawing.Point(97, 121);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(31, 15);
			this.label5.Text = "Tilt";
			this.label5.UpdateFrameRate = 50D;
			this.label5.LoadingEnd();
			// 
			// AlignmentComboBox
			// 
			this.AlignmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.AlignmentComboBox.Location = new System.Drawing.Point(128, 152);
			this.AlignmentComboBox.Name = "AlignmentComboBox";
			this.AlignmentComboBox.PropertyName = "Alignment";
			this.AlignmentComboBox.Size = new System.Drawing.Size(136, 21);
			this.AlignmentComboBox.TabIndex = 5;
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.AlignmentComboBox;
			this.label6.Location = new System.Drawing.Point(67, 154);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(61, 15);
			this.label6.Text = "Alignment";
			this.label6.UpdateFrameRate = 50D;
			this.label6.LoadingEnd();
			// 
			// PointerGaugeTubeEditorPlugIn
			// 
			this.Controls.Add(this.FillColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.WallColorPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.WallThicknessNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.WidthNumericUpDown);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.TiltNumericUpDown);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.AlignmentComboBox);
			this.Controls.Add(this.label6);
			this.Name = "PointerGaugeTubeEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 200);
			this.Title = "Tube Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}
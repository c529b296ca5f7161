namespace Solvonex.Design
{
  [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling")]
  [System.ComponentModel.DesignerCategory("Form")]
  [System.ComponentModel.ToolboxItem(false)]
  public class IndicatorSwitchRockerEditorPlugIn : Solvonex.Design.PlugInStandard
  {
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
    private System.Windows.Forms.GroupBox groupBox1;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
    private Solvonex.Design.Plugin.EditorControls.NumericUpDown HeightNumericUpDown;
    private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorActiveColorPicker;
    private System.Windows.Forms.GroupBox groupBox2;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label7;
    private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginSidesNumericUpDown;
    private Solvonex.Design.Plugin.EditorControls.NumericUpDown MarginOffsetNumericUpDown;
    private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorInactiveColorPicker;
    private Solvonex.Design.Plugin.EditorControls.CheckBox ColorInactiveAutoCheckBox;

    private System.ComponentModel.Container components = null;

    public IndicatorSwitchRockerEditorPlugIn()
    {
      InitializeComponent();
    }

    protected override void Dispose(bool disposing)
    {
      if( disposing && (components != null) )
      {
        components.Dispose();
      }
      base.Dispose( disposing );
    }

    #region Designer Function

    private void InitializeComponent()
    {
      this.HeightNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
      this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.groupBox1 = new System.Windows.Forms.GroupBox();
      this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.ColorInactiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.ColorActiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.ColorInactiveAutoCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
      this.groupBox2 = new System.Windows.Forms.GroupBox();
      this.MarginSidesNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
      this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.MarginOffsetNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
      this.groupBox1.SuspendLayout();
      this.groupBox2.SuspendLayout();
      this.SuspendLayout();
      // 
      // HeightNumericUpDown
      // 
      this.HeightNumericUpDown.Location = new System.Drawing.Point(72, 16);
      this.HeightNumericUpDown.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
      this.HeightNumericUpDown.Minimum = new decimal(new int[] { 2, 0, 0, 0 });
      this.HeightNumericUpDown.Name = "HeightNumericUpDown";
      this.HeightNumericUpDown.PropertyName = "Height";
      this.HeightNumericUpDown.Size = new System.Drawing.Size(48, 20);
      this.HeightNumericUpDown.TabIndex = 0;
      this.HeightNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label1
      // 
      this.label1.LoadingBegin();
      this.label1.FocusControl = this.HeightNumericUpDown;
      this.label1.Location = new System.Drawing.Point(33, 17);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(39, 15);
      this.label1.Text = "Height";
      this.label1.UpdateFrameRate = 50D;
      this.label1.LoadingEnd();
      // 
      // groupBox1
      // 
      this.groupBox1.Controls.Add(this.label2);
      this.groupBox1.Controls.Add(this.label4);
      this.groupBox1.Controls.Add(this.ColorInactiveColorPicker);
      this.groupBox1.Controls.Add(this.ColorActiveColorPicker);
      this.groupBox1.Controls.Add(this.ColorInactiveAutoCheckBox);
      this.groupBox1.Location = new System.Drawing.Point(32, 64);
      this.groupBox1.Name = "groupBox1";
      this.groupBox1.Size = new System.Drawing.Size(216, 104);
      this.groupBox1.TabIndex = 1;
      this.groupBox1.TabStop = false;
      this.groupBox1.Text = "Color";
      // 
      // label2
      // 
      this.label2.LoadingBegin();
      this.label2.FocusControl = this.ColorInactiveColorPicker;
      this.label2.Location = new System.Drawing.Point(11, 51);
      this.label2.Name = "label2";
      this.label2.Size = new System.Drawing.Size(45, 15);
      this.label2.Text = "Inactive";
      this.label2.UpdateFrameRate = 50D;
      this.label2.LoadingEnd();
      // 
      // ColorInactiveColorPicker
      // 
      this.ColorInactiveColorPicker.Location = new System.Drawing.Point(56, 48);
      this.ColorInactiveColorPicker.Name = "ColorInactiveColorPicker";
      this.ColorInactiveColorPicker.PropertyName = "ColorInactive";
      this.ColorInactiveColorPicker.Size = new System.Drawing.Size(144, 21);
      this.ColorInactiveColorPicker.TabIndex = 1;
      // 
      // label4
      // 
      this.label4.LoadingBegin();
      this.label4.FocusControl = this.ColorActiveColorPicker;
      this.label4.Location = new System.Drawing.Point(18, 27);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(38, 15);
      this.label4.Text = "Active";
      this.label4.UpdateFrameRate = 50D;
      this.label4.LoadingEnd();
      // 
      // ColorActiveColorPicker
      // 
      this.ColorActiveColorPicker.Location = new System.Drawing.Point(56, 24);
      this.ColorActiveColorPicker.Name = "ColorActiveColorPicker";
      this.ColorActiveColorPicker.PropertyName = "ColorActive";
      this.ColorActiveColorPicker.Size = new System.Drawing.Size(144, 21);
      this.ColorActiveColorPicker.TabIndex = 0;
      // 
      // ColorInactiveAutoCheckBox
      // 
      this.ColorInactiveAutoCheckBox.Location = new System.Drawing.Point(56, 72);
      this.ColorInactiveAutoCheckBox.Name = "ColorInactiveAutoCheckBox";
      this.ColorInactiveAutoCheckBox.PropertyName = "ColorInactiveAuto";
      this.ColorInactiveAutoCheckBox.Size = new System.Drawing.Size(120, 24);
      this.ColorInactiveAutoCheckBox.TabIndex = 2;
      this.ColorInactiveAutoCheckBox.Text = "Inactive Auto";
      // 
      // groupBox2
      // 
      this.groupBox2.Controls.Add(this.MarginSidesNumericUpDown);
      this.groupBox2.Controls.Add(this.label6);
      this.groupBox2.Controls.Add(this.label7);
      this.groupBox2.Controls.Add(this.MarginOffsetNumericUpDown);
      this.groupBox2.Location = new System.Drawing.Point(272, 64);
      this.groupBox2.Name = "groupBox2";
      this.groupBox2.Size = new System.Drawing.Size(112, 80);
      this.groupBox2.TabIndex = 2;
      this.groupBox2.TabStop = false;
      this.groupBox2.Text = "Margin";
      // 
      // MarginSidesNumericUpDown
      // 
      this.MarginSidesNumericUpDown.Location = new System.Drawing.Point(56, 48);
      this.MarginSidesNumericUpDown.Maximum = new decimal(new int[] { 0, 0, -2147483648, 0 });
      this.MarginSidesNumericUpDown.Name = "MarginSidesNumericUpDown";
      this.MarginSidesNumericUpDown.PropertyName = "MarginSides";
      this.MarginSidesNumericUpDown.Size = new System.Drawing.Size(48, 20);
      this.MarginSidesNumericUpDown.TabIndex = 1;
      this.MarginSidesNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label6
      // 
      this.label6.LoadingBegin();
      this.label6.FocusControl = this.MarginSidesNumericUpDown;
      this.label6.Location = new System.Drawing.Point(21, 49);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(35, 15);
      this.label6.Text = "Sides";
      this.label6.UpdateFrameRate = 50D;
      this.label6.LoadingEnd();
      // 
      // label7
      // 
      this.label7.LoadingBegin();
      this.label7.FocusControl = this.MarginOffsetNumericUpDown;
      this.label7.Location = new System.Drawing.Point(19, 25);
      this.label7.Name = "label7";
      this.label7.Size = new System.Drawing.Size(37, 15);
      this.label7.Text = "Offset";
      this.label7.UpdateFrameRate = 50D;
      this.label7.LoadingEnd();
      // 
      // MarginOffsetNumericUpDown
      // 
      this.MarginOffsetNumericUpDown.Location = new System.Drawing.Point(56, 24);
      this.MarginOffsetNumericUpDown.Maximum = new decimal(new int[] { 0, 0, -2147483648, 0 });
      this.MarginOffsetNumericUpDown.Name = "MarginOffsetNumericUpDown";
      this.MarginOffsetNumericUpDown.PropertyName = "MarginOffset";
      this.MarginOffsetNumericUpDown.Size = new System.Drawing.Size(48, 20);
      this.MarginOffsetNumericUpDown.TabIndex = 0;
      this.MarginOffsetNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // IndicatorSwitchRockerEditorPlugIn
      // 
      this.Controls.Add(this.groupBox2);
      this.Controls.Add(this.groupBox1);
      this.Controls.Add(this.label1);
      this.Controls.Add(this.HeightNumericUpDown);
      this.Name = "IndicatorSwitchRockerEditorPlugIn";
      this.Size = new System.Drawing.Size(552, 224);
      this.Title = "Indicator Editor";
      this.groupBox1.ResumeLayout(false);
      this.groupBox2.ResumeLayout(false);
      this.ResumeLayout(false);
    }
    #endregion
  }
}

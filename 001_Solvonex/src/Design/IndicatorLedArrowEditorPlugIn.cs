/*
 * Design-time editor panel for IndicatorLedArrow, returned by its GetPlugIn. InitializeComponent
 * places combo boxes for Style and BevelStyle and numeric fields for BodyLength and HeadSize
 * capped at 1000. A Color group holds the active and inactive pickers plus an auto-inactive
 * checkbox. Each control is bound by PropertyName, and each FocusLabel points at the control it
 * labels.
 */
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
  /// <summary>
  /// Indicator led arrow control editor
  /// </summary>
  [ToolboxItem(false), DesignerCategory("Form")]
  public class IndicatorLedArrowEditorPlugIn : PlugInStandard
  {
    #region Members
    private System.ComponentModel.Container components = null;

    /// <summary>
    /// Holds the three color controls, whose locations are relative to this group rather than to
    /// the panel.
    /// </summary>
    private GroupBox groupBox2;
    private FocusLabel label6;
    private FocusLabel label7;
    private ColorPicker ColorActiveColorPicker;
    private FocusLabel label1;
    private FocusLabel label2;
    private Solvonex.Design.Plugin.EditorControls.NumericUpDown BodyLengthNumericUpDown;
    private Solvonex.Design.Plugin.EditorControls.NumericUpDown HeadSizeNumericUpDown;
    private FocusLabel label8;
    private FocusLabel label3;
    private Solvonex.Design.Plugin.EditorControls.ComboBox BevelStyleComboBox;
    private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
    private ColorPicker ColorInactiveColorPicker;
    private Solvonex.Design.Plugin.EditorControls.CheckBox ColorInactiveAutoCheckBox;
    #endregion

    #region Constructor
    /// <summary>
    /// Constructor
    /// </summary>
    public IndicatorLedArrowEditorPlugIn()
    {
      InitializeComponent();
    }
    #endregion

    #region Destructor
    protected override void Dispose(bool disposing)
    {
      // Only an explicit Dispose releases the component container; base.Dispose always runs last.
      if (disposing) {
        if(components != null) {
          components.Dispose();
        }
      }
      base.Dispose(disposing);
    }
    #endregion

    #region Windows Form Designer generated code
    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      this.groupBox2 = new System.Windows.Forms.GroupBox();
      this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.ColorInactiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.ColorActiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.ColorInactiveAutoCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
      this.BodyLengthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
      this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.HeadSizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
      this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.BevelStyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
      this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
      this.groupBox2.SuspendLayout();
      this.SuspendLayout();
      // 
      // groupBox2
      // 
      this.groupBox2.Controls.Add(this.label6);
      this.groupBox2.Controls.Add(this.label7);
      this.groupBox2.Controls.Add(this.ColorInactiveColorPicker);
      this.groupBox2.Controls.Add(this.ColorActiveColorPicker);
      this.groupBox2.Controls.Add(this.ColorInactiveAutoCheckBox);
      this.groupBox2.Location = new System.Drawing.Point(16, 136);
      this.groupBox2.Name = "groupBox2";
      this.groupBox2.Size = new System.Drawing.Size(216, 104);
      this.groupBox2.TabIndex = 4;
      this.groupBox2.TabStop = false;
      this.groupBox2.Text = "Color";
      // 
      // label6
      // 
      this.label6.LoadingBegin();
      this.label6.FocusControl = this.ColorInactiveColorPicker;
      this.label6.Location = new System.Drawing.Point(11, 51);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(45, 15);
      this.label6.Text = "Inactive";
      this.label6.UpdateFrameRate = 50;
      this.label6.LoadingEnd();
      // 
      // ColorInactiveColorPicker
      // 
      this.ColorInactiveColorPicker.Location = new System.Drawing.Point(56, 48);
      this.ColorInactiveColorPicker.Name = "ColorInactiveColorPicker";
      this.ColorInactiveColorPicker.PropertyName = "ColorInactive";
      this.ColorInactiveColorPicker.Size = new System.Drawing.Size(144, 21);
      this.ColorInactiveColorPicker.TabIndex = 1;
      // 
      // label7
      // 
      this.label7.LoadingBegin();
      this.label7.FocusControl = this.ColorActiveColorPicker;
      this.label7.Location = new System.Drawing.Point(18, 27);
      this.label7.Name = "label7";
      this.label7.Size = new System.Drawing.Size(38, 15);
      this.label7.Text = "Active";
      this.label7.UpdateFrameRate = 50;
      this.label7.LoadingEnd();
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
      this.ColorInactiveAutoCheckBox.Text = "Auto Inactive Color";
      // 
      // BodyLengthNumericUpDown
      // 
      this.BodyLengthNumericUpDown.Location = new System.Drawing.Point(72, 72);
      this.BodyLengthNumericUpDown.Maximum = new decimal(new int[] {
                                                                   1000,
                                                                   0,
                                                                   0,
                                                                   0});
      this.BodyLengthNumericUpDown.Name = "BodyLengthNumericUpDown";
      this.BodyLengthNumericUpDown.PropertyName = "BodyLength";
      this.BodyLengthNumericUpDown.Size = new System.Drawing.Size(48, 20);
      this.BodyLengthNumericUpDown.TabIndex = 2;
      this.BodyLengthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
      // 
      // label1
      // 
      this.label1.LoadingBegin();
      this.label1.FocusControl = this.BodyLengthNumericUpDown;
      this.label1.Location = new System.Drawing.Point(3, 73);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(69, 15);
      this.label1.Text = "Body Length";
      this.label1.UpdateFrameRate = 50;
      this.label1.LoadingEnd();
      // 
      // label2
      // 
      this.label2.LoadingBegin();
      this.label2.FocusControl = this.HeadSizeNumericUpDown;
      this.label2.Location = new System.Drawing.Point(14, 97);
      this.label2.Name = "label2";
      this.label2.Size = new System.Drawing.Size(58, 15);
      this.label2.Text = "Head Size";
      this.label2.UpdateFrameRate = 50;
      this.label2.LoadingEnd();
      // 
      // HeadSizeNumericUpDown
      // 
      this.HeadSizeNumericUpDown.Location = new System.Drawing.Point(72, 96);
      this.HeadSizeNumericUpDown.Maximum = new decimal(new int[] {
                                                                   1000,
                                                                   0,
                                                                   0,
                                                                   0});
      this.HeadSizeNumericUpDown.Name = "HeadSizeNumericUpDown";
      this.HeadSizeNumericUpDown.PropertyName = "HeadSize";
      this.HeadSizeNumericUpDown.Size = new System.Drawing.Size(48, 20);
      this.HeadSizeNumericUpDown.TabIndex = 3;
      this.HeadSizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
      // 
      // label8
      // 
      this.label8.LoadingBegin();
      this.label8.FocusControl = this.BevelStyleComboBox;
      this.label8.Location = new System.Drawing.Point(9, 34);
      this.label8.Name = "label8";
      this.label8.Size = new System.Drawing.Size(63, 15);
      this.label8.Text = "Bevel Style";
      this.label8.UpdateFrameRate = 50;
      this.label8.LoadingEnd();
      // 
      // BevelStyleComboBox
      // 
      this.BevelStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.BevelStyleComboBox.Location = new System.Drawing.Point(72, 32);
      this.BevelStyleComboBox.Name = "BevelStyleComboBox";
      this.BevelStyleComboBox.PropertyName = "BevelStyle";
      this.BevelStyleComboBox.Size = new System.Drawing.Size(121, 21);
      this.BevelStyleComboBox.TabIndex = 1;
      // 
      // label3
      // 
      this.label3.LoadingBegin();
      this.label3.FocusControl = this.StyleComboBox;
      this.label3.Location = new System.Drawing.Point(40, 10);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(32, 15);
      this.label3.Text = "Style";
      this.label3.UpdateFrameRate = 50;
      this.label3.LoadingEnd();
      // 
      // StyleComboBox
      // 
      this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.StyleComboBox.Location = new System.Drawing.Point(72, 8);
      this.StyleComboBox.Name = "StyleComboBox";
      this.StyleComboBox.PropertyName = "Style";
      this.StyleComboBox.Size = new System.Drawing.Size(121, 21);
      this.StyleComboBox.TabIndex = 0;
      // 
      // IndicatorLedArrowEditorPlugIn
      // 
      this.Controls.Add(this.label8);
      this.Controls.Add(this.label3);
      this.Controls.Add(this.BevelStyleComboBox);
      this.Controls.Add(this.StyleComboBox);
      this.Controls.Add(this.HeadSizeNumericUpDown);
      this.Controls.Add(this.label2);
      this.Controls.Add(this.label1);
      this.Controls.Add(this.BodyLengthNumericUpDown);
      this.Controls.Add(this.groupBox2);
      this.Location = new System.Drawing.Point(10, 20);
      this.Name = "IndicatorLedArrowEditorPlugIn";
      this.Size = new System.Drawing.Size(280, 256);
      this.Title = "Indicator Editor";
      this.groupBox2.ResumeLayout(false);
      this.ResumeLayout(false);

    }
    #endregion
  }
}

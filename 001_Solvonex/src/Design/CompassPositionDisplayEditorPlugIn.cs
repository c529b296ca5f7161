/*
 * Designer editor panel for CompassPositionDisplay. It lays out a radius spinner, a back colour
 * picker, and a Text group holding a visible checkbox, a font button and a fore colour picker.
 * Each editor is bound to a property of the edited object through its PropertyName string. The
 * text format is edited in a child plug-in, which SetSubPlugInsValue points at the edited object's
 * TextFormat.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Xml.Serialization;

using Solvonex.Classes;
using Solvonex.Interfaces;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design {
  #region CompassPositionDisplayEditorPlugIn Class

  /// <summary>
  /// Summary description for CompassPositionDisplayEditorPlugIn.
  /// </summary>
  [DesignerCategory("Form"), ToolboxItem(false)]
  public class CompassPositionDisplayEditorPlugIn : PlugInStandard {
    #region Windows Form Designer generated code

    private System.Windows.Forms.GroupBox groupBox2;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
    private Solvonex.Design.Plugin.EditorControls.NumericUpDown RadiusNumericUpDown;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
    private Solvonex.Design.Plugin.EditorControls.CheckBox TextVisibleCheckBox;
    private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
    private Solvonex.Design.Plugin.EditorControls.ColorPicker TextForeColorPicker;
    private Solvonex.Design.Plugin.EditorControls.FontButton TextFontButton;

    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.Container components = null;

    public CompassPositionDisplayEditorPlugIn() {
      InitializeComponent();
    }

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    protected override void Dispose( bool disposing ) {
      if( disposing ) {
        if(components != null) {
          components.Dispose();
        }
      }
      base.Dispose( disposing );
    }

    /// <summary>
    /// Each PropertyName string must match a CompassPositionDisplay property name exactly: Radius,
    /// BackColor, TextVisible, TextFont or TextForeColor. The radius spinner is capped at 1000.
    /// </summary>
    private void InitializeComponent() {
      this.groupBox2 = new System.Windows.Forms.GroupBox();
      this.TextVisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
      this.TextForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.TextFontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
      this.RadiusNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
      this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.groupBox2.SuspendLayout();
      this.SuspendLayout();
      // 
      // groupBox2
      // 
      this.groupBox2.Controls.Add(this.TextVisibleCheckBox);
      this.groupBox2.Controls.Add(this.TextForeColorPicker);
      this.groupBox2.Controls.Add(this.label6);
      this.groupBox2.Controls.Add(this.TextFontButton);
      this.groupBox2.Location = new System.Drawing.Point(224, 0);
      this.groupBox2.Name = "groupBox2";
      this.groupBox2.Size = new System.Drawing.Size(168, 112);
      this.groupBox2.TabIndex = 2;
      this.groupBox2.TabStop = false;
      this.groupBox2.Text = "Text";
      // 
      // TextVisibleCheckBox
      // 
      this.TextVisibleCheckBox.Location = new System.Drawing.Point(32, 16);
      this.TextVisibleCheckBox.Name = "TextVisibleCheckBox";
      this.TextVisibleCheckBox.PropertyName = "TextVisible";
      this.TextVisibleCheckBox.Size = new System.Drawing.Size(64, 24);
      this.TextVisibleCheckBox.TabIndex = 0;
      this.TextVisibleCheckBox.Text = "Visible";
      // 
      // TextForeColorPicker
      // 
      this.TextForeColorPicker.Location = new System.Drawing.Point(96, 80);
      this.TextForeColorPicker.Name = "TextForeColorPicker";
      this.TextForeColorPicker.PropertyName = "TextForeColor";
      this.TextForeColorPicker.Size = new System.Drawing.Size(48, 21);
      this.TextForeColorPicker.Style = Solvonex.Design.Plugin.EditorControls.ColorPickerStyle.TextColor;
      this.TextForeColorPicker.TabIndex = 2;
      // 
      // label6
      // 
      this.label6.LoadingBegin();
      this.label6.FocusControl = this.TextForeColorPicker;
      this.label6.Location = new System.Drawing.Point(37, 83);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(59, 15);
      this.label6.Text = "Fore Color";
      this.label6.UpdateFrameRate = 50;
      this.label6.LoadingEnd();
      // 
      // TextFontButton
      // 
      this.TextFontButton.Location = new System.Drawing.Point(32, 48);
      this.TextFontButton.Name = "TextFontButton";
      this.TextFontButton.PropertyName = "TextFont";
      this.TextFontButton.TabIndex = 1;
      // 
      // RadiusNumericUpDown
      // 
      this.RadiusNumericUpDown.Location = new System.Drawing.Point(72, 16);
      this.RadiusNumericUpDown.Maximum = new Decimal(new int[] {
                                                                 1000,
                                                                 0,
                                                                 0,
                                                                 0});
      this.RadiusNumericUpDown.Name = "RadiusNumericUpDown";
      this.RadiusNumericUpDown.PropertyName = "Radius";
      this.RadiusNumericUpDown.Size = new System.Drawing.Size(48, 20);
      this.RadiusNumericUpDown.TabIndex = 0;
      this.RadiusNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
      // 
      // label1
      // 
      this.label1.LoadingBegin();
      this.label1.FocusControl = this.RadiusNumericUpDown;
      this.label1.Location = new System.Drawing.Point(30, 17);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(42, 15);
      this.label1.Text = "Radius";
      this.label1.UpdateFrameRate = 50;
      this.label1.LoadingEnd();
      // 
      // label5
      // 
      this.label5.LoadingBegin();
      this.label5.FocusControl = this.BackColorPicker;
      this.label5.Location = new System.Drawing.Point(11, 91);
      this.label5.Name = "label5";
      this.label5.Size = new System.Drawing.Size(61, 15);
      this.label5.Text = "Back Color";
      this.label5.UpdateFrameRate = 50;
      this.label5.LoadingEnd();
      // 
      // BackColorPicker
      // 
      this.BackColorPicker.Location = new System.Drawing.Point(72, 88);
      this.BackColorPicker.Name = "BackColorPicker";
      this.BackColorPicker.PropertyName = "BackColor";
      this.BackColorPicker.Size = new System.Drawing.Size(144, 21);
      this.BackColorPicker.TabIndex = 1;
      // 
      // CompassPositionDisplayEditorPlugIn
      // 
      this.Controls.Add(this.label5);
      this.Controls.Add(this.BackColorPicker);
      this.Controls.Add(this.label1);
      this.Controls.Add(this.RadiusNumericUpDown);
      this.Controls.Add(this.groupBox2);
      this.Location = new System.Drawing.Point(10, 20);
      this.Name = "CompassPositionDisplayEditorPlugIn";
      this.Size = new System.Drawing.Size(408, 120);
      this.Title = "Position Display Editor";
      this.groupBox2.ResumeLayout(false);
      this.ResumeLayout(false);

    }
    #endregion

    #region Methods

    /// <summary>
    /// The text format editor becomes sub plug-in 0, and SetSubPlugInsValue depends on that
    /// position.
    /// </summary>
    public override void CreateSubPlugIns() {
      AddSubPlugIn(new TextFormatDoubleEditorPlugIn(), "Text Format", false);
    }

    public override void SetSubPlugInsValue() {
      // Value must be a CompassPositionDisplay; otherwise the as cast yields null and reading
      // TextFormat throws.
      SubPlugIns[0].Value = (Value as CompassPositionDisplay).TextFormat;
    }

    #endregion
  }

  #endregion
}

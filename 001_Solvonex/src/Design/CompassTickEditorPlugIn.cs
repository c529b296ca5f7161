/*
 * Designer panel for one CompassTick, with a visible checkbox, an angle edit box and a text field.
 * Each is bound to the tick property named by its PropertyName string. Each focus label names the
 * control it passes focus to.
 */
using System.Windows.Forms;
using System.ComponentModel;

using Solvonex.Classes;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Interfaces;

namespace Solvonex.Design {
  #region CompassTickEditorPlugIn Class

  /// <summary>
  /// Summary description for CompassTickEditorPlugIn.
  /// </summary>
  [DesignerCategory("Form"), ToolboxItem(false)]
  public class CompassTickEditorPlugIn : PlugInStandard {
    #region Windows Form Designer generated code

    private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
    private Solvonex.Design.Plugin.EditorControls.EditMultiLine TextEditMultiLine;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label11;
    private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
    private Solvonex.Design.Plugin.EditorControls.EditBox AngleTextBox;
    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.Container components = null;

    public CompassTickEditorPlugIn() {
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
    /// The binding strings Visible, Angle and Text must match CompassTick property names. Only the
    /// labels and the angle box are wrapped in LoadingBegin/LoadingEnd.
    /// </summary>
    private void InitializeComponent() {
      this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.AngleTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
      this.TextEditMultiLine = new Solvonex.Design.Plugin.EditorControls.EditMultiLine();
      this.label11 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
      this.SuspendLayout();
      // 
      // label3
      // 
      this.label3.LoadingBegin();
      this.label3.FocusControl = this.AngleTextBox;
      this.label3.Location = new System.Drawing.Point(60, 42);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(36, 15);
      this.label3.Text = "Angle";
      this.label3.UpdateFrameRate = 50;
      this.label3.LoadingEnd();
      // 
      // AngleTextBox
      // 
      this.AngleTextBox.LoadingBegin();
      this.AngleTextBox.Location = new System.Drawing.Point(96, 40);
      this.AngleTextBox.Name = "AngleTextBox";
      this.AngleTextBox.PropertyName = "Angle";
      this.AngleTextBox.Size = new System.Drawing.Size(48, 20);
      this.AngleTextBox.TabIndex = 1;
      this.AngleTextBox.LoadingEnd();
      // 
      // TextEditMultiLine
      // 
      this.TextEditMultiLine.EditFont =  null;
      this.TextEditMultiLine.Location = new System.Drawing.Point(96, 72);
      this.TextEditMultiLine.Name = "TextEditMultiLine";
      this.TextEditMultiLine.PropertyName = "Text";
      this.TextEditMultiLine.Size = new System.Drawing.Size(142, 20);
      this.TextEditMultiLine.TabIndex = 2;
      // 
      // label11
      // 
      this.label11.LoadingBegin();
      this.label11.FocusControl = this.TextEditMultiLine;
      this.label11.Location = new System.Drawing.Point(67, 75);
      this.label11.Name = "label11";
      this.label11.Size = new System.Drawing.Size(29, 15);
      this.label11.Text = "Text";
      this.label11.UpdateFrameRate = 50;
      this.label11.LoadingEnd();
      // 
      // VisibleCheckBox
      // 
      this.VisibleCheckBox.Location = new System.Drawing.Point(96, 8);
      this.VisibleCheckBox.Name = "VisibleCheckBox";
      this.VisibleCheckBox.PropertyName = "Visible";
      this.VisibleCheckBox.TabIndex = 0;
      this.VisibleCheckBox.Text = "Visible";
      // 
      // CompassTickEditorPlugIn
      // 
      this.Controls.Add(this.AngleTextBox);
      this.Controls.Add(this.VisibleCheckBox);
      this.Controls.Add(this.TextEditMultiLine);
      this.Controls.Add(this.label11);
      this.Controls.Add(this.label3);
      this.Name = "CompassTickEditorPlugIn";
      this.Size = new System.Drawing.Size(392, 168);
      this.ResumeLayout(false);

    }
    #endregion
  }
  #endregion
}

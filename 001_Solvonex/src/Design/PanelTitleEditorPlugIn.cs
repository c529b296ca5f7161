/*
 * Provides the design-time editor panel for a PanelTitle. Each control names the PanelTitle
 * property it edits through PropertyName (Visible, Text, TextMargin, ForeColor, Font). A nested
 * text-layout editor is added as a sub plug-in, and SetSubPlugInsValue hands it the title's
 * TextLayout.
 */
using System.Drawing;
using System.ComponentModel;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Classes;


namespace Solvonex.Design
{
  [DesignerCategory ( "Form" )]
  [ToolboxItem (false ) ]
  public sealed class PanelTitleEditorPlugIn : PlugInStandard
  {
    private FocusLabel           label8;
    private   EditBox    TextMarginTextBox;
    private CheckBox VisibleCheckBox;
    private FocusLabel           label6;
    private EditMultiLine TextEditMultiLine;
    private FocusLabel           label3;
    private ColorPicker ForeColorPicker;
    private FontButton FontButton;
    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.Container components = null;



    public PanelTitleEditorPlugIn()
    {
      // This call is required by the Windows.Forms Designer.
      InitializeComponent();
    }



    protected override void Dispose( bool disposing )
    {
      if( disposing )
      {
        if( components != null )
        {
          components.Dispose();
        }
      }

      base.Dispose ( disposing );
    }

  #region Windows Form Designer generated code
    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
      this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
      this.TextMarginTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
      this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
      this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.TextEditMultiLine = new Solvonex.Design.Plugin.EditorControls.EditMultiLine();
      this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
      this.SuspendLayout();
      // 
      // label8
      // 
      this.label8.LoadingBegin();
      this.label8.FocusControl = this.ForeColorPicker;
      this.label8.Location = new System.Drawing.Point(29, 123);
      this.label8.Name = "label8";
      this.label8.Size = new System.Drawing.Size(59, 15);
      this.label8.Text = "Fore Color";
      this.label8.UpdateFrameRate = 50;
      this.label8.LoadingEnd();
      // 
      // ForeColorPicker
      // 
      this.ForeColorPicker.Location = new System.Drawing.Point(88, 120);
      this.ForeColorPicker.Name = "ForeColorPicker";
      this.ForeColorPicker.PropertyName = "ForeColor";
      this.ForeColorPicker.Size = new System.Drawing.Size(144, 21);
      this.ForeColorPicker.TabIndex = 3;
      // 
      // FontButton
      // 
      this.FontButton.Location = new System.Drawing.Point(328, 120);
      this.FontButton.Name = "FontButton";
      this.FontButton.PropertyName = "Font";
      this.FontButton.TabIndex = 4;
      // 
      // TextMarginTextBox
      // 
      this.TextMarginTextBox.LoadingBegin();
      this.TextMarginTextBox.Location = new System.Drawing.Point(88, 72);
      this.TextMarginTextBox.Name = "TextMarginTextBox";
      this.TextMarginTextBox.PropertyName = "TextMargin";
      this.TextMarginTextBox.Size = new System.Drawing.Size(48, 20);
      this.TextMarginTextBox.TabIndex = 2;
      this.TextMarginTextBox.LoadingEnd();
      // 
      // VisibleCheckBox
      // 
      this.VisibleCheckBox.Location = new System.Drawing.Point(88, 8);
      this.VisibleCheckBox.Name = "VisibleCheckBox";
      this.VisibleCheckBox.PropertyName = "Visible";
      this.VisibleCheckBox.Size = new System.Drawing.Size(62, 24);
      this.VisibleCheckBox.TabIndex = 0;
      this.VisibleCheckBox.Text = "Visble";
      // 
      // label6
      // 
      this.label6.LoadingBegin();
      this.label6.FocusControl = this.TextMarginTextBox;
      this.label6.Location = new System.Drawing.Point(22, 74);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(66, 15);
      this.label6.Text = "Text Margin";
      this.label6.UpdateFrameRate = 50;
      this.label6.LoadingEnd();
      // 
      // TextEditMultiLine
      // 
      this.TextEditMultiLine.EditFont = null;
      this.TextEditMultiLine.Location = new System.Drawing.Point(88, 40);
      this.TextEditMultiLine.Name = "TextEditMultiLine";
      this.TextEditMultiLine.PropertyName = "Text";
      this.TextEditMultiLine.Size = new System.Drawing.Size(176, 20);
      this.TextEditMultiLine.TabIndex = 1;
      // 
      // label3
      // 
      this.label3.LoadingBegin();
      this.label3.FocusControl = this.TextEditMultiLine;
      this.label3.Location = new System.Drawing.Point(59, 43);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(29, 15);
      this.label3.Text = "Text";
      this.label3.UpdateFrameRate = 50;
      this.label3.LoadingEnd();
      // 
      // PanelTitleEditorPlugIn
      // 
      this.Controls.Add(this.TextEditMultiLine);
      this.Controls.Add(this.label3);
      this.Controls.Add(this.TextMarginTextBox);
      this.Controls.Add(this.VisibleCheckBox);
      this.Controls.Add(this.label6);
      this.Controls.Add(this.FontButton);
      this.Controls.Add(this.label8);
      this.Controls.Add(this.ForeColorPicker);
      this.Name = "PanelTitleEditorPlugIn";
      this.Size = new System.Drawing.Size(432, 160);
      this.Title = "Title Editor";
      this.ResumeLayout(false);

    }
  #endregion



    public override void CreateSubPlugIns()
    {
      // Registers the nested editor for the title's text layout under the caption "Text Layout".
      AddSubPlugIn( new TextLayoutHorizontalEditorPlugIn(), "Text Layout", false);
    }



    public override void SetSubPlugInsValue()
    {
      // The sub-editor registered in CreateSubPlugIns is read at index 0 and edits the TextLayout
      // object of the PanelTitle held in Value.
      SubPlugIns [0].Value = (Value as PanelTitle).TextLayout;

    }
  }




}

/*
 * Design-time editor panel for the tank pointer, returned by PointerTank's plug-in override. It
 * holds a drop-down list bound to Style and two color pickers bound to BackColor and ForeColor,
 * each paired with a focus label.
 */
using System.Drawing;

using System.ComponentModel;
using System.Windows.Forms;
using System.Resources;

using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Interfaces;

namespace Solvonex.Design
{
    [DesignerCategory("Form")]
    [ToolboxItem(false)]
    public class PointerTankEditorPlugIn : PlugInStandard
    {

        /// <summary>Clean up any resources being used.</summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (null != components))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.SuspendLayout();
            // 
            // StyleComboBox
            // 
            this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.StyleComboBox.Location = new System.Drawing.Point(80, 24);
            this.StyleComboBox.Name = "StyleComboBox";
            this.StyleComboBox.PropertyName = "Style";
            this.StyleComboBox.Size = new System.Drawing.Size(144, 21);
            this.StyleComboBox.TabIndex = 0;
            // 
            // label2
            // 
            this.label2.LoadingBegin();
            this.label2.FocusControl = this.StyleComboBox;
            this.label2.Location = new System.Drawing.Point(48, 26);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(32, 15);
            this.label2.Text = "Style";
            this.label2.UpdateFrameRate = 50;
            this.label2.LoadingEnd();
            // 
            // label1
            // 
            this.label1.LoadingBegin();
            this.label1.FocusControl = this.BackColorPicker;
            this.label1.Location = new System.Drawing.Point(19, 83);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(61, 15);
            this.label1.Text = "Back Color";
            this.label1.UpdateFrameRate = 50;
            this.label1.LoadingEnd();
            // 
            // BackColorPicker
            // 
            this.BackColorPicker.Location = new System.Drawing.Point(80, 80);
            this.BackColorPicker.Name = "BackColorPicker";
            this.BackColorPicker.PropertyName = "BackColor";
            this.BackColorPicker.Size = new System.Drawing.Size(144, 21);
            this.BackColorPicker.TabIndex = 1;
            // 
            // ForeColorPicker
            // 
            this.ForeColorPicker.Location = new System.Drawing.Point(80, 104);
            this.ForeColorPicker.Name = "ForeColorPicker";
            this.ForeColorPicker.PropertyName = "ForeColor";
            this.ForeColorPicker.Size = new System.Drawing.Size(144, 21);
            this.ForeColorPicker.TabIndex = 2;
            // 
            // label8
            // 
            this.label8.LoadingBegin();
            this.label8.FocusControl = this.ForeColorPicker;
            this.label8.Location = new System.Drawing.Point(21, 107);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(59, 15);
            this.label8.Text = "Fore Color";
            this.label8.UpdateFrameRate = 50;
            this.label8.LoadingEnd();
            // 
            // PointerTankEditorPlugIn
            // 
            this.Controls.Add(this.label1);
            this.Controls.Add(this.BackColorPicker);
            this.Controls.Add(this.ForeColorPicker);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.StyleComboBox);
            this.Name = "PointerTankEditorPlugIn";
            this.Size = new System.Drawing.Size(632, 208);
            this.Title = "Pointer Editor";
            this.ResumeLayout(false);

        }

        #endregion

        /// <summary>
        /// Each control's PropertyName, set in InitializeComponent, names the PointerTank property
        /// it edits: Style, BackColor or ForeColor.
        /// </summary>
        Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
        Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
        Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
        Solvonex.Design.Plugin.EditorControls.FocusLabel label8;
        Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
        Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;

        private System.ComponentModel.Container components = null;

        /// <summary>
        /// Builds the controls and the 632 by 208 layout titled Pointer Editor.
        /// </summary>
        public PointerTankEditorPlugIn()
        {
            //This call is required by the Windows.Forms Designer.
            InitializeComponent();
        }

    }

}

/*
 * Lays out the designer panel for MotorPort: a style drop-down, four side check boxes and a colour
 * picker. Each is bound to a MotorPort property by the string in its PropertyName, with two labels
 * that pass focus to the control they name. The tab order runs Style, Top, Right, Left, Bottom,
 * then Color, independent of the order the controls are added to Controls.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex;
using Solvonex.Types;
using Solvonex.Instrumentation;
using Solvonex.Classes;

namespace Solvonex.Design
{
    /// <summary>
    /// Summary description for MotorPortEditorPlugIn.
    /// </summary>
    [ToolboxItem(false), DesignerCategory("Form")]
    public class MotorPortEditorPlugIn : PlugInStandard
    {
        #region Control declarations

        private global::Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
        private global::Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
        private global::Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
        private global::Solvonex.Design.Plugin.EditorControls.CheckBox ShowLeftCheckBox;
        private global::Solvonex.Design.Plugin.EditorControls.CheckBox ShowTopCheckBox;
        private global::Solvonex.Design.Plugin.EditorControls.CheckBox ShowRightCheckBox;
        private global::Solvonex.Design.Plugin.EditorControls.CheckBox ShowBottomCheckBox;
        private global::Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
        private System.ComponentModel.Container components = null;

        #endregion
        #region Constructors

        public MotorPortEditorPlugIn()
        {
            InitializeComponent();
        }

        #endregion
        #region Layout initialization

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// SuspendLayout before and ResumeLayout(false) after the control setup keep layout from
        /// running while each control's position and size are assigned.
        /// </summary>
        private void InitializeComponent()
        {
            ColorPicker = new global::Solvonex.Design.Plugin.EditorControls.ColorPicker();
            label4 = new global::Solvonex.Design.Plugin.EditorControls.FocusLabel();
            label5 = new global::Solvonex.Design.Plugin.EditorControls.FocusLabel();
            StyleComboBox = new global::Solvonex.Design.Plugin.EditorControls.ComboBox();
            ShowLeftCheckBox = new global::Solvonex.Design.Plugin.EditorControls.CheckBox();
            ShowTopCheckBox = new global::Solvonex.Design.Plugin.EditorControls.CheckBox();
            ShowRightCheckBox = new global::Solvonex.Design.Plugin.EditorControls.CheckBox();
            ShowBottomCheckBox = new global::Solvonex.Design.Plugin.EditorControls.CheckBox();
            SuspendLayout();
            // 
            // ColorPicker
            // 
            ColorPicker.Location = new System.Drawing.Point(48, 160);
            ColorPicker.Name = "ColorPicker";
            ColorPicker.PropertyName = "Color";
            ColorPicker.TabIndex = 5;
            // 
            // label4
            // 
            label4.LoadingBegin();
            label4.FocusControl = ColorPicker;
            label4.Location = new System.Drawing.Point(14, 163);
            label4.Name = "label4";
            label4.Size = new System.Drawing.Size(34, 15);
            label4.Text = "Color";
            label4.UpdateFrameRate = 50;
            label4.LoadingEnd();
            // 
            // label5
            // 
            label5.LoadingBegin();
            label5.FocusControl = StyleComboBox;
            label5.Location = new System.Drawing.Point(16, 10);
            label5.Name = "label5";
            label5.Size = new System.Drawing.Size(32, 15);
            label5.Text = "Style";
            label5.UpdateFrameRate = 50;
            label5.LoadingEnd();
            // 
            // StyleComboBox
            // 
            StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            StyleComboBox.Location = new System.Drawing.Point(48, 8);
            StyleComboBox.Name = "StyleComboBox";
            StyleComboBox.PropertyName = "Style";
            StyleComboBox.Size = new System.Drawing.Size(141, 21);
            StyleComboBox.TabIndex = 0;
            // 
            // ShowLeftCheckBox
            // 
            ShowLeftCheckBox.Location = new System.Drawing.Point(48, 96);
            ShowLeftCheckBox.Name = "ShowLeftCheckBox";
            ShowLeftCheckBox.PropertyName = "ShowLeft";
            ShowLeftCheckBox.Size = new System.Drawing.Size(88, 24);
            ShowLeftCheckBox.TabIndex = 3;
            ShowLeftCheckBox.Text = "Show Left";
            // 
            // ShowTopCheckBox
            // 
            ShowTopCheckBox.Location = new System.Drawing.Point(48, 48);
            ShowTopCheckBox.Name = "ShowTopCheckBox";
            ShowTopCheckBox.PropertyName = "ShowTop";
            ShowTopCheckBox.TabIndex = 1;
            ShowTopCheckBox.Text = "Show Top";
            // 
            // ShowRightCheckBox
            // 
            ShowRightCheckBox.Location = new System.Drawing.Point(48, 72);
            ShowRightCheckBox.Name = "ShowRightCheckBox";
            ShowRightCheckBox.PropertyName = "ShowRight";
            ShowRightCheckBox.TabIndex = 2;
            ShowRightCheckBox.Text = "Show Right";
            // 
            // ShowBottomCheckBox
            // 
            ShowBottomCheckBox.Location = new System.Drawing.Point(48, 120);
            ShowBottomCheckBox.Name = "ShowBottomCheckBox";
            ShowBottomCheckBox.PropertyName = "ShowBottom";
            ShowBottomCheckBox.TabIndex = 4;
            ShowBottomCheckBox.Text = "Show Bottom";
            // 
            // MotorPortEditorPlugIn
            // 
            Controls.Add(ShowBottomCheckBox);
            Controls.Add(ShowRightCheckBox);
            Controls.Add(ShowTopCheckBox);
            Controls.Add(StyleComboBox);
            Controls.Add(ShowLeftCheckBox);
            Controls.Add(label5);
            Controls.Add(ColorPicker);
            Controls.Add(label4);
            Name = "MotorPortEditorPlugIn";
            Size = new System.Drawing.Size(496, 200);
            Title = "Port Editor";
            ResumeLayout(false);
        }

        #endregion
    }
}

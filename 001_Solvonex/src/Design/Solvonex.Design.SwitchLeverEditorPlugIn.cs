/*
 * The SwitchLever editor panel, returned by SwitchLever.GetPlugIn, lays out controls for Value,
 * BackColor, Rotation, AutoSize and UpdateFrameRate, each tagged by PropertyName. It also
 * registers four sub-editors for the value, switch pointer, UI control and border.
 * CreateSubPlugIns fills SubPlugIns in a fixed order, and SetSubPlugInsValue gives each sub-editor
 * its sub-object of the edited lever by index, so both methods must keep the same order.
 */
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;

using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Design;

using Solvonex.Classes;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	[DesignerCategory("Form")]
    [ToolboxItem(false)]
    public class SwitchLeverEditorPlugIn : Solvonex.Design.PlugInStandard
    {
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
        private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
        private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
        private Solvonex.Design.Plugin.EditorControls.CheckBox ValueCheckBox;
        /// <summary>
        /// focusLabel3 sits to the right of the frame-rate box and shows the "(Max = 50)" hint; in
        /// this panel the limit appears only as label text.
        /// </summary>
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
        private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;

        public SwitchLeverEditorPlugIn()
            : base()
        {
            // This call is required by the Windows.Forms Designer.
            InitializeComponent();
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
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

        #region Component Designer generated code
        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.ValueCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.SuspendLayout();
            // 
            // label6
            // 
            this.label6.LoadingBegin();
            this.label6.FocusControl = this.RotationComboBox;
            this.label6.Location = new System.Drawing.Point(95, 82);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(49, 15);
            this.label6.Text = "Rotation";
            this.label6.UpdateFrameRate = 50;
            this.label6.LoadingEnd();
            // 
            // RotationComboBox
            // 
            this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.RotationComboBox.Location = new System.Drawing.Point(144, 80);
            this.RotationComboBox.Name = "RotationComboBox";
            this.RotationComboBox.PropertyName = "Rotation";
            this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
            this.RotationComboBox.TabIndex = 2;
            // 
            // label1
            // 
            this.label1.LoadingBegin();
            this.label1.FocusControl = this.BackColorPicker;
            this.label1.Location = new System.Drawing.Point(83, 51);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(61, 15);
            this.label1.Text = "Back Color";
            this.label1.UpdateFrameRate = 50;
            this.label1.LoadingEnd();
            // 
            // BackColorPicker
            // 
            this.BackColorPicker.Location = new System.Drawing.Point(144, 48);
            this.BackColorPicker.Name = "BackColorPicker";
            this.BackColorPicker.PropertyName = "BackColor";
            this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
            this.BackColorPicker.TabIndex = 1;
            // 
            // AutoSizeCheckBox
            // 
            this.AutoSizeCheckBox.Location = new System.Drawing.Point(296, 80);
            this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
            this.AutoSizeCheckBox.PropertyName = "AutoSize";
            this.AutoSizeCheckBox.TabIndex = 3;
            this.AutoSizeCheckBox.Text = "Auto Size";
            // 
            // ValueCheckBox
            // 
            this.ValueCheckBox.Location = new System.Drawing.Point(144, 8);
            this.ValueCheckBox.Name = "ValueCheckBox";
            this.ValueCheckBox.PropertyName = "Value";
            this.ValueCheckBox.TabIndex = 0;
            this.ValueCheckBox.Text = "Value";
            // 
            // focusLabel3
            // 
            this.focusLabel3.LoadingBegin();
            this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
            this.focusLabel3.Location = new System.Drawing.Point(184, 114);
            this.focusLabel3.Name = "focusLabel3";
            this.focusLabel3.Size = new System.Drawing.Size(60, 15);
            this.focusLabel3.Text = "(Max = 50)";
            this.focusLabel3.UpdateFrameRate = 50;
            this.focusLabel3.LoadingEnd();
            // 
            // UpdateFrameRateTextBox
            // 
            this.UpdateFrameRateTextBox.LoadingBegin();
            this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(144, 112);
            this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
            this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
            this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
            this.UpdateFrameRateTextBox.TabIndex = 4;
            this.UpdateFrameRateTextBox.LoadingEnd();
            // 
            // focusLabel2
            // 
            this.focusLabel2.LoadingBegin();
            this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel2.Location = new System.Drawing.Point(40, 114);
            this.focusLabel2.Name = "focusLabel2";
            this.focusLabel2.Size = new System.Drawing.Size(104, 15);
            this.focusLabel2.Text = "Update Frame Rate";
            this.focusLabel2.UpdateFrameRate = 50;
            this.focusLabel2.LoadingEnd();
            // 
            // SwitchLeverEditorPlugIn
            // 
            this.Controls.Add(this.focusLabel3);
            this.Controls.Add(this.UpdateFrameRateTextBox);
            this.Controls.Add(this.focusLabel2);
            this.Controls.Add(this.ValueCheckBox);
            this.Controls.Add(this.AutoSizeCheckBox);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.BackColorPicker);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.RotationComboBox);
            this.Name = "SwitchLeverEditorPlugIn";
            this.Size = new System.Drawing.Size(448, 168);
            this.Title = "Switch Lever Editor";
            this.ResumeLayout(false);

        }
        #endregion



        /// <summary>
        /// The order here sets the indexes that SetSubPlugInsValue reads: 0 value, 1 switch, 2 UI
        /// control, 3 border.
        /// </summary>
        public override void CreateSubPlugIns()
        {
            AddSubPlugIn(new Solvonex.Design.ValueBooleanEditorPlugIn(), "Value", false);
            AddSubPlugIn(new Solvonex.Design.PointerSwitchLeverEditorPlugIn(), "Switch", false);
            AddSubPlugIn(new Solvonex.Design.UIControlSwitchLeverEditorPlugIn(), "UI Control", false);
            AddSubPlugIn(new Solvonex.Design.BorderControlEditorPlugIn(), "Border", false);
        }

        /// <summary>
        /// Needs at least four sub-editors from CreateSubPlugIns. If Value is not a SwitchLever,
        /// the as cast yields null and the first member access throws NullReferenceException.
        /// </summary>
        public override void SetSubPlugInsValue()
        {
            (SubPlugIns[0]).Value = (Value as Solvonex.Instrumentation.Professional.SwitchLever).Value;
            (SubPlugIns[1]).Value = (Value as Solvonex.Instrumentation.Professional.SwitchLever).Switch;
            (SubPlugIns[2]).Value = (Value as Solvonex.Instrumentation.Professional.SwitchLever).UIControl;
            (SubPlugIns[3]).Value = (Value as Solvonex.Instrumentation.Professional.SwitchLever).Border;
        }
    }
}

/*
 * Defines the designer editor panel for a SlidingScale instrument. Each editor control is tied by
 * PropertyName to one property of the edited object, and each FocusLabel points at the control it
 * captions. Pointers, scale display, scale range, background and border get their own sub-editors,
 * which are created in one order and then handed the matching SlidingScale members by position.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex;
using Solvonex.Design;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Drawing;
using Solvonex.Types;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Instrumentation.Professional;
#pragma warning disable 1591

namespace Solvonex.Design
{
    [DesignerCategory("Form")]
    [ToolboxItem(false)]
    public class SlidingScaleEditorPlugIn : PlugInStandard
    {
        /// <summary>
        /// Editor controls created and placed by InitializeComponent.
        /// </summary>
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
        private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
        private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
        private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
        private Solvonex.Design.Plugin.EditorControls.EditBox NameTextBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel1;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
        private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
        private System.ComponentModel.Container components = null;

        public SlidingScaleEditorPlugIn()
        {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the panel. It creates every control and sets its position, caption and bound
        /// property, between LoadingBegin and LoadingEnd where present. All controls are added to
        /// Controls inside one SuspendLayout/ResumeLayout pair, so layout is not recalculated for
        /// each addition.
        /// </summary>
        private void InitializeComponent()
        {
            this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
            this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            this.focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.SuspendLayout();
            this.label6.LoadingBegin();
            this.label6.FocusControl = this.RotationComboBox;
            this.label6.Location = new System.Drawing.Point(79, 138);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(49, 15);
            this.label6.Text = "Rotation";
            this.label6.UpdateFrameRate = 50D;
            this.label6.LoadingEnd();
            this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.RotationComboBox.Location = new System.Drawing.Point(128, 136);
            this.RotationComboBox.Name = "RotationComboBox";
            this.RotationComboBox.PropertyName = "Rotation";
            this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
            this.RotationComboBox.TabIndex = 4;
            this.FontButton.Location = new System.Drawing.Point(280, 80);
            this.FontButton.Name = "FontButton";
            this.FontButton.PropertyName = "Font";
            this.FontButton.TabIndex = 2;
            this.ForeColorPicker.Location = new System.Drawing.Point(128, 80);
            this.ForeColorPicker.Name = "ForeColorPicker";
            this.ForeColorPicker.PropertyName = "ForeColor";
            this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
            this.ForeColorPicker.TabIndex = 1;
            this.label1.LoadingBegin();
            this.label1.FocusControl = this.BackColorPicker;
            this.label1.Location = new System.Drawing.Point(67, 107);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(61, 15);
            this.label1.Text = "Back Color";
            this.label1.UpdateFrameRate = 50D;
            this.label1.LoadingEnd();
            this.BackColorPicker.Location = new System.Drawing.Point(128, 104);
            this.BackColorPicker.Name = "BackColorPicker";
            this.BackColorPicker.PropertyName = "BackColor";
            this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
            this.BackColorPicker.TabIndex = 3;
            this.label4.LoadingBegin();
            this.label4.FocusControl = this.ForeColorPicker;
            this.label4.Location = new System.Drawing.Point(69, 83);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(59, 15);
            this.label4.Text = "Fore Color";
            this.label4.UpdateFrameRate = 50D;
            this.label4.LoadingEnd();
            this.AutoSizeCheckBox.Location = new System.Drawing.Point(280, 136);
            this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
            this.AutoSizeCheckBox.PropertyName = "AutoSize";
            this.AutoSizeCheckBox.TabIndex = 5;
            this.AutoSizeCheckBox.Text = "Auto Size";
            this.NameTextBox.LoadingBegin();
            this.NameTextBox.Location = new System.Drawing.Point(128, 16);
            this.NameTextBox.Name = "NameTextBox";
            this.NameTextBox.PropertyName = "Value";
            this.NameTextBox.Size = new System.Drawing.Size(136, 20);
            this.NameTextBox.TabIndex = 0;
            this.NameTextBox.LoadingEnd();
            this.focusLabel1.LoadingBegin();
            this.focusLabel1.FocusControl = this.NameTextBox;
            this.focusLabel1.Location = new System.Drawing.Point(92, 18);
            this.focusLabel1.Name = "focusLabel1";
            this.focusLabel1.Size = new System.Drawing.Size(36, 15);
            this.focusLabel1.Text = "Value";
            this.focusLabel1.UpdateFrameRate = 50D;
            this.focusLabel1.LoadingEnd();
            this.focusLabel3.LoadingBegin();
            this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
            this.focusLabel3.Location = new System.Drawing.Point(168, 170);
            this.focusLabel3.Name = "focusLabel3";
            this.focusLabel3.Size = new System.Drawing.Size(60, 15);
            this.focusLabel3.Text = "(Max = 50)";
            this.focusLabel3.UpdateFrameRate = 50D;
            this.focusLabel3.LoadingEnd();
            this.UpdateFrameRateTextBox.LoadingBegin();
            this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(128, 168);
            this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
            this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
            this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
            this.UpdateFrameRateTextBox.TabIndex = 6;
            this.UpdateFrameRateTextBox.LoadingEnd();
            this.focusLabel2.LoadingBegin();
            this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel2.Location = new System.Drawing.Point(24, 170);
            this.focusLabel2.Name = "focusLabel2";
            this.focusLabel2.Size = new System.Drawing.Size(104, 15);
            this.focusLabel2.Text = "Update Frame Rate";
            this.focusLabel2.UpdateFrameRate = 50D;
            this.focusLabel2.LoadingEnd();
            this.Controls.Add(this.focusLabel3);
            this.Controls.Add(this.UpdateFrameRateTextBox);
            this.Controls.Add(this.focusLabel2);
            this.Controls.Add(this.NameTextBox);
            this.Controls.Add(this.focusLabel1);
            this.Controls.Add(this.AutoSizeCheckBox);
            this.Controls.Add(this.ForeColorPicker);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.BackColorPicker);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.FontButton);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.RotationComboBox);
            this.Name = "SlidingScaleEditorPlugIn";
            this.Size = new System.Drawing.Size(424, 240);
            this.Title = "Sliding Scale Editor";
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Registration order fixes each sub-editor's index in SubPlugIns, which SetSubPlugInsValue
        /// relies on.
        /// </summary>
        public override void CreateSubPlugIns()
        {
            this.AddSubPlugIn(new PointerSlidingScaleCollectionEditorPlugIn(), "Pointers", false);
            this.AddSubPlugIn(new ScaleDisplayLinearEditorPlugIn(), "Scale Display", false);
            this.AddSubPlugIn(new ScaleRangeLinearEditorPlugIn(), "Scale Range", false);
            this.AddSubPlugIn(new SlidingScaleBackgroundEditorPlugIn(), "Scale Background", false);
            this.AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
        }

        /// <summary>
        /// Hands each sub-editor its part of the edited SlidingScale, using the indexes set in
        /// CreateSubPlugIns. If Value is not a SlidingScale, the as-cast gives null and the member
        /// access throws NullReferenceException.
        /// </summary>
        public override void SetSubPlugInsValue()
        {
            this.SubPlugIns[0].Value = (Value as Solvonex.Instrumentation.Professional.SlidingScale).Pointers;
            this.SubPlugIns[1].Value = (Value as Solvonex.Instrumentation.Professional.SlidingScale).ScaleDisplay;
            this.SubPlugIns[2].Value = (Value as Solvonex.Instrumentation.Professional.SlidingScale).ScaleRange;
            this.SubPlugIns[3].Value = (Value as Solvonex.Instrumentation.Professional.SlidingScale).ScaleBackground;
            this.SubPlugIns[4].Value = (Value as Solvonex.Instrumentation.Professional.SlidingScale).Border;
        }
    }
}

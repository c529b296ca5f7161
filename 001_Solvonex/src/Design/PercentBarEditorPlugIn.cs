/*
 * Provides the designer editor page for a percent bar. InitializeComponent builds a panel of
 * editor controls, and each one is tied through PropertyName to one property of the edited object:
 * bar width, draw style, fore and back color, font, rotation, auto size and update frame rate.
 * Each FocusLabel names the editor it labels through FocusControl. CreateSubPlugIns registers
 * three child editors in a fixed order, and SetSubPlugInsValue then hands them the Items, Legend
 * and Border of the PercentBar held in Value.
 */
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;

using Solvonex.Types;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Instrumentation.Professional;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	[System.ComponentModel.DesignerCategory("Form")]
    [System.ComponentModel.ToolboxItem(false)]
	public class PercentBarEditorPlugIn : Solvonex.Design.PlugInStandard
	{
        private FocusLabel label6;
        private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
        private FocusLabel label2;
        private Solvonex.Design.Plugin.EditorControls.ComboBox DrawStyleComboBox;
        private FocusLabel label1;
        private FocusLabel label3;
        private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown BarWidthNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label8;
        private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
        private FocusLabel focusLabel3;
        private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
        private FocusLabel focusLabel2;
		private System.ComponentModel.Container components = null;

        public PercentBarEditorPlugIn()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            // Only the explicit dispose path releases the components container; when reached from
            // a finalizer, managed objects are left alone and only the base cleanup runs.
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        private void InitializeComponent()
        {
            this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
            this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.DrawStyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.BarWidthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.SuspendLayout();
            // 
            // FontButton
            // 
            this.FontButton.Location = new System.Drawing.Point(288, 104);
            this.FontButton.Name = "FontButton";
            this.FontButton.PropertyName = "Font";
            this.FontButton.TabIndex = 3;
            // 
            // label6
            // 
            this.label6.LoadingBegin();
            this.label6.FocusControl = this.RotationComboBox;
            this.label6.Location = new System.Drawing.Point(87, 162);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(49, 15);
            this.label6.Text = "Rotation";
            this.label6.UpdateFrameRate = 50;
            this.label6.LoadingEnd();
            // 
            // RotationComboBox
            // 
            this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.RotationComboBox.Location = new System.Drawing.Point(136, 160);
            this.RotationComboBox.Name = "RotationComboBox";
            this.RotationComboBox.PropertyName = "Rotation";
            this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
            this.RotationComboBox.TabIndex = 5;
            // 
            // label2
            // 
            this.label2.LoadingBegin();
            this.label2.FocusControl = this.DrawStyleComboBox;
            this.label2.Location = new System.Drawing.Point(75, 58);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(61, 15);
            this.label2.Text = "Draw Style";
            this.label2.UpdateFrameRate = 50;
            this.label2.LoadingEnd();
            // 
            // DrawStyleComboBox
            // 
            this.DrawStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DrawStyleComboBox.Location = new System.Drawing.Point(136, 56);
            this.DrawStyleComboBox.Name = "DrawStyleComboBox";
            this.DrawStyleComboBox.PropertyName = "DrawStyle";
            this.DrawStyleComboBox.Size = new System.Drawing.Size(121, 21);
            this.DrawStyleComboBox.TabIndex = 1;
            // 
            // ForeColorPicker
            // 
            this.ForeColorPicker.Location = new System.Drawing.Point(136, 104);
            this.ForeColorPicker.Name = "ForeColorPicker";
            this.ForeColorPicker.PropertyName = "ForeColor";
            this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
            this.ForeColorPicker.TabIndex = 2;
            // 
            // label1
            // 
            this.label1.LoadingBegin();
            this.label1.FocusControl = this.ForeColorPicker;
            this.label1.Location = new System.Drawing.Point(77, 107);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(59, 15);
            this.label1.Text = "Fore Color";
            this.label1.UpdateFrameRate = 50;
            this.label1.LoadingEnd();
            // 
            // BackColorPicker
            // 
            this.BackColorPicker.Location = new System.Drawing.Point(136, 128);
            this.BackColorPicker.Name = "BackColorPicker";
            this.BackColorPicker.PropertyName = "BackColor";
            this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
            this.BackColorPicker.TabIndex = 4;
            // 
            // label3
            // 
            this.label3.LoadingBegin();
            this.label3.FocusControl = this.BackColorPicker;
            this.label3.Location = new System.Drawing.Point(75, 131);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(61, 15);
            this.label3.Text = "Back Color";
            this.label3.UpdateFrameRate = 50;
            this.label3.LoadingEnd();
            // 
            // AutoSizeCheckBox
            // 
            this.AutoSizeCheckBox.Location = new System.Drawing.Point(288, 160);
            this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
            this.AutoSizeCheckBox.PropertyName = "AutoSize";
            this.AutoSizeCheckBox.TabIndex = 6;
            this.AutoSizeCheckBox.Text = "Auto Size";
            // 
            // BarWidthNumericUpDown
            // 
            this.BarWidthNumericUpDown.Location = new System.Drawing.Point(136, 24);
            this.BarWidthNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.BarWidthNumericUpDown.Name = "BarWidthNumericUpDown";
            this.BarWidthNumericUpDown.PropertyName = "BarWidth";
            this.BarWidthNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.BarWidthNumericUpDown.TabIndex = 0;
            this.BarWidthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label8
            // 
            this.label8.LoadingBegin();
            this.label8.FocusControl = this.BarWidthNumericUpDown;
            this.label8.Location = new System.Drawing.Point(80, 25);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(56, 15);
            this.label8.Text = "Bar Width";
            this.label8.UpdateFrameRate = 50;
            this.label8.LoadingEnd();
            // 
            // focusLabel3
            // 
            this.focusLabel3.LoadingBegin();
            this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
            this.focusLabel3.Location = new System.Drawing.Point(176, 194);
            this.focusLabel3.Name = "focusLabel3";
            this.focusLabel3.Size = new System.Drawing.Size(60, 15);
            this.focusLabel3.Text = "(Max = 50)";
            this.focusLabel3.UpdateFrameRate = 50;
            this.focusLabel3.LoadingEnd();
            // 
            // UpdateFrameRateTextBox
            // 
            this.UpdateFrameRateTextBox.LoadingBegin();
            this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(136, 192);
            this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
            this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
            this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
            this.UpdateFrameRateTextBox.TabIndex = 7;
            this.UpdateFrameRateTextBox.LoadingEnd();
            // 
            // focusLabel2
            // 
            this.focusLabel2.LoadingBegin();
            this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel2.Location = new System.Drawing.Point(32, 194);
            this.focusLabel2.Name = "focusLabel2";
            this.focusLabel2.Size = new System.Drawing.Size(104, 15);
            this.focusLabel2.Text = "Update Frame Rate";
            this.focusLabel2.UpdateFrameRate = 50;
            this.focusLabel2.LoadingEnd();
            // 
            // PercentBarEditorPlugIn
            // 
            this.Controls.Add(this.focusLabel3);
            this.Controls.Add(this.UpdateFrameRateTextBox);
            this.Controls.Add(this.focusLabel2);
            this.Controls.Add(this.BarWidthNumericUpDown);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.AutoSizeCheckBox);
            this.Controls.Add(this.ForeColorPicker);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.BackColorPicker);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.DrawStyleComboBox);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.RotationComboBox);
            this.Controls.Add(this.FontButton);
            this.Controls.Add(this.label2);
            this.Name = "PercentBarEditorPlugIn";
            this.Size = new System.Drawing.Size(464, 256);
            this.Title = "Percent Bar Editor";
            this.ResumeLayout(false);

        }

        /// <summary>
        /// Order matters: Items lands at index 0, Legend at 1 and Border at 2, which are the
        /// indices SetSubPlugInsValue writes to.
        /// </summary>
        public override void CreateSubPlugIns()
        {
            AddSubPlugIn(new PercentItemCollectionEditorPlugIn(), "Items", false);
            AddSubPlugIn(new PercentLegendEditorPlugIn(), "Legend", false);


            AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
        }

        /// <summary>
        /// Value is cast with "as" on each line; if Value is not a PercentBar the cast yields null
        /// and the member access throws.
        /// </summary>
        public override void SetSubPlugInsValue()
        {
            SubPlugIns[0].Value = (Value as PercentBar).Items;
            SubPlugIns[1].Value = (Value as PercentBar).Legend;

            SubPlugIns[2].Value = (Value as PercentBar).Border;
        }
	}
}

/*
 * Editor panel for a pipe joint control. Its back color, rotation, auto size and update frame rate
 * controls are tied to properties by PropertyName. It also holds two nested editor panels for the
 * joint's surface and its border. CreateSubPlugIns adds the nested panels, and SetSubPlugInsValue
 * points them at the edited object's Surface and Border.
 */
using Solvonex.Classes;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
    [System.ComponentModel.DesignerCategory("Form"), System.ComponentModel.ToolboxItem(false)]
    public class PipeJointEditorPlugIn : PlugInStandard
    {
        private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
        private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
        private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
        private System.ComponentModel.Container components = null;

        public PipeJointEditorPlugIn()
		{
            InitializeComponent();            
		}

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

        private void InitializeComponent()
        {
            this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.SuspendLayout();
            // 
            // AutoSizeCheckBox
            // 
            this.AutoSizeCheckBox.Location = new System.Drawing.Point(272, 48);
            this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
            this.AutoSizeCheckBox.PropertyName = "AutoSize";
            this.AutoSizeCheckBox.TabIndex = 2;
            this.AutoSizeCheckBox.Text = "Auto Size";
            // 
            // BackColorPicker
            // 
            this.BackColorPicker.Location = new System.Drawing.Point(120, 16);
            this.BackColorPicker.Name = "BackColorPicker";
            this.BackColorPicker.PropertyName = "BackColor";
            this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
            this.BackColorPicker.TabIndex = 0;
            // 
            // label3
            // 
            this.label3.LoadingBegin();
            this.label3.FocusControl = this.BackColorPicker;
            this.label3.Location = new System.Drawing.Point(59, 19);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(61, 15);
            this.label3.Text = "Back Color";
            this.label3.UpdateFrameRate = 50;
            this.label3.LoadingEnd();
            // 
            // label6
            // 
            this.label6.LoadingBegin();
            this.label6.FocusControl = this.RotationComboBox;
            this.label6.Location = new System.Drawing.Point(71, 50);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(49, 15);
            this.label6.Text = "Rotation";
            this.label6.UpdateFrameRate = 50;
            this.label6.LoadingEnd();
            // 
            // RotationComboBox
            // 
            this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.RotationComboBox.Location = new System.Drawing.Point(120, 48);
            this.RotationComboBox.Name = "RotationComboBox";
            this.RotationComboBox.PropertyName = "Rotation";
            this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
            this.RotationComboBox.TabIndex = 1;
            // 
            // focusLabel3
            // 
            this.focusLabel3.LoadingBegin();
            this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
            this.focusLabel3.Location = new System.Drawing.Point(160, 82);
            this.focusLabel3.Name = "focusLabel3";
            this.focusLabel3.Size = new System.Drawing.Size(60, 15);
            this.focusLabel3.Text = "(Max = 50)";
            this.focusLabel3.UpdateFrameRate = 50;
            this.focusLabel3.LoadingEnd();
            // 
            // UpdateFrameRateTextBox
            // 
            this.UpdateFrameRateTextBox.LoadingBegin();
            this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(120, 80);
            this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
            this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
            this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
            this.UpdateFrameRateTextBox.TabIndex = 3;
            this.UpdateFrameRateTextBox.LoadingEnd();
            // 
            // focusLabel2
            // 
            this.focusLabel2.LoadingBegin();
            this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
            this.focusLabel2.Location = new System.Drawing.Point(16, 82);
            this.focusLabel2.Name = "focusLabel2";
            this.focusLabel2.Size = new System.Drawing.Size(104, 15);
            this.focusLabel2.Text = "Update Frame Rate";
            this.focusLabel2.UpdateFrameRate = 50;
            this.focusLabel2.LoadingEnd();
            // 
            // PipeJointEditorPlugIn
            // 
            this.Controls.Add(this.focusLabel3);
            this.Controls.Add(this.UpdateFrameRateTextBox);
            this.Controls.Add(this.focusLabel2);
            this.Controls.Add(this.AutoSizeCheckBox);
            this.Controls.Add(this.BackColorPicker);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.RotationComboBox);
            this.Name = "PipeJointEditorPlugIn";
            this.Size = new System.Drawing.Size(440, 152);
            this.Title = "Pipe Joint Editor";
            this.ResumeLayout(false);
        }
        /// <summary>
        /// Order matters: Surface is added first and Border second, and SetSubPlugInsValue relies
        /// on those indexes.
        /// </summary>
        public override void CreateSubPlugIns()
        {
            AddSubPlugIn(new SurfaceEditorPlugIn(), "Surface", false);
            AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
        }
        public override void SetSubPlugInsValue()
        {
            // Value must be a PipeJoint; otherwise the as-cast yields null and reading Surface
            // throws.
            SubPlugIns[0].Value = (Value as PipeJoint).Surface;
            SubPlugIns[1].Value = (Value as PipeJoint).Border;
        }
    }

}

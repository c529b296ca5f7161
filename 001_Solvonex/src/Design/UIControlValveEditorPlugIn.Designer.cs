using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;
using System.ComponentModel;
using Solvonex.Classes;
using Solvonex.Types;
using CheckBox = Solvonex.Design.Plugin.EditorControls.CheckBox;
using ComboBox = Solvonex.Design.Plugin.EditorControls.ComboBox;

namespace Solvonex.Design
{
    [DesignerCategoryAttribute("Form"), ToolboxItem(false)]
    public class UIControlValveEditorPlugIn : PlugInStandard
    {
        // Fields
        private CheckBox KeyboardEnabledCheckBox;
        private FocusLabel label2;
        private ComboBox MouseControlStyleComboBox;
        private CheckBox FocusRectangleShowCheckBox;
        private CheckBox MouseWheelEnabledCheckBox;
        private Container components = null;
        // Methods
        public UIControlValveEditorPlugIn()
        {
            this.InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if ((disposing && !ReferenceEquals(this.components, null)))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.KeyboardEnabledCheckBox = new CheckBox();
            this.MouseControlStyleComboBox = new ComboBox();
            this.label2 = new FocusLabel();
            this.FocusRectangleShowCheckBox = new CheckBox();
            this.MouseWheelEnabledCheckBox = new CheckBox();
            this.SuspendLayout();
            this.KeyboardEnabledCheckBox.Location = new Point(168, 56);
            this.KeyboardEnabledCheckBox.Name = "KeyboardEnabledCheckBox";
            this.KeyboardEnabledCheckBox.PropertyName = "KeyboardEnabled";
            this.KeyboardEnabledCheckBox.Size = new Size(120, 24);
            this.KeyboardEnabledCheckBox.TabIndex = 1;
            this.KeyboardEnabledCheckBox.Text = "Keyboard Enabled";
            this.MouseControlStyleComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.MouseControlStyleComboBox.Location = new Point(168, 16);
            this.MouseControlStyleComboBox.MaxDropDownItems = 20;
            this.MouseControlStyleComboBox.Name = "MouseControlStyleComboBox";
            this.MouseControlStyleComboBox.PropertyName = "MouseControlStyle";
            this.MouseControlStyleComboBox.Size = new Size(144, 21);
            this.MouseControlStyleComboBox.TabIndex = 0;
            this.label2.LoadingBegin();
            this.label2.FocusControl = this.MouseControlStyleComboBox;
            this.label2.Location = new Point(62, 18);
            this.label2.Name = "label2";
            this.label2.Size = new Size(106, 15);
            this.label2.Text = "Mouse Control Style";
            this.label2.UpdateFrameRate = 50d;
            this.label2.LoadingEnd();
            this.FocusRectangleShowCheckBox.Location = new Point(168, 104);
            this.FocusRectangleShowCheckBox.Name = "FocusRectangleShowCheckBox";
            this.FocusRectangleShowCheckBox.PropertyName = "FocusRectangleShow";
            this.FocusRectangleShowCheckBox.Size = new Size(144, 24);
            this.FocusRectangleShowCheckBox.TabIndex = 3;
            this.FocusRectangleShowCheckBox.Text = "Focus Rectangle Show";
            this.MouseWheelEnabledCheckBox.Location = new Point(168, 80);
            this.MouseWheelEnabledCheckBox.Name = "MouseWheelEnabledCheckBox";
            this.MouseWheelEnabledCheckBox.PropertyName = "MouseWheelEnabled";
            this.MouseWheelEnabledCheckBox.Size = new Size(144, 24);
            this.MouseWheelEnabledCheckBox.TabIndex = 2;
            this.MouseWheelEnabledCheckBox.Text = "Mouse Wheel Enabled";
            // UIControlValveEditorPlugIn
            this.Controls.Add(this.MouseWheelEnabledCheckBox);
            this.Controls.Add(this.FocusRectangleShowCheckBox);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.MouseControlStyleComboBox);
            this.Controls.Add(this.KeyboardEnabledCheckBox);
            this.Name = "UIControlValveEditorPlugIn";
            this.Size = new Size(480, 144);
            this.Title = "UI Control Editor";
            this.ResumeLayout(false);
        }
    }
}

/*
 * Lays out the three-way rocker's UI-control editor page with three check boxes bound by
 * PropertyName to KeyboardEnabled, MouseWheelEnabled and FocusRectangleShow. It has no
 * mouse-control-style drop-down, matching UIControlSwitchRocker3Way, which declares no such
 * property.
 */
using Solvonex.Classes;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Types ;

namespace Solvonex.Design
{
	[System.ComponentModel.DesignerCategory("Form"), System.ComponentModel.ToolboxItem(false)]
    public class UIControlSwitchRocker3WayEditorPlugIn : PlugInStandard
    {
        /// <summary>
        /// TabIndex runs 0 to 2 from top to bottom, in the order these boxes are placed on the
        /// page.
        /// </summary>
        private Solvonex.Design.Plugin.EditorControls.CheckBox KeyboardEnabledCheckBox;
        private Solvonex.Design.Plugin.EditorControls.CheckBox MouseWheelEnabledCheckBox;
        private Solvonex.Design.Plugin.EditorControls.CheckBox FocusRectangleShowCheckBox;
        private System.ComponentModel.Container components = null;

        public UIControlSwitchRocker3WayEditorPlugIn()
        {
            // This call is required by the Windows.Forms Designer.
            InitializeComponent();
        }

        /// <summary>
        /// The components field stays null because InitializeComponent never fills it, so disposing
        /// here only reaches base.Dispose.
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
            this.KeyboardEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.MouseWheelEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.FocusRectangleShowCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.SuspendLayout();
            // 
            // KeyboardEnabledCheckBox
            // 
            this.KeyboardEnabledCheckBox.Location = new System.Drawing.Point(24, 32);
            this.KeyboardEnabledCheckBox.Name = "KeyboardEnabledCheckBox";
            this.KeyboardEnabledCheckBox.PropertyName = "KeyboardEnabled";
            this.KeyboardEnabledCheckBox.Size = new System.Drawing.Size(120, 24);
            this.KeyboardEnabledCheckBox.TabIndex = 0;
            this.KeyboardEnabledCheckBox.Text = "Keyboard Enabled";
            // 
            // MouseWheelEnabledCheckBox
            // 
            this.MouseWheelEnabledCheckBox.Location = new System.Drawing.Point(24, 56);
            this.MouseWheelEnabledCheckBox.Name = "MouseWheelEnabledCheckBox";
            this.MouseWheelEnabledCheckBox.PropertyName = "MouseWheelEnabled";
            this.MouseWheelEnabledCheckBox.Size = new System.Drawing.Size(144, 24);
            this.MouseWheelEnabledCheckBox.TabIndex = 1;
            this.MouseWheelEnabledCheckBox.Text = "Mouse Wheel Enabled";
            // 
            // FocusRectangleShowCheckBox
            // 
            this.FocusRectangleShowCheckBox.Location = new System.Drawing.Point(24, 80);
            this.FocusRectangleShowCheckBox.Name = "FocusRectangleShowCheckBox";
            this.FocusRectangleShowCheckBox.PropertyName = "FocusRectangleShow";
            this.FocusRectangleShowCheckBox.Size = new System.Drawing.Size(144, 24);
            this.FocusRectangleShowCheckBox.TabIndex = 2;
            this.FocusRectangleShowCheckBox.Text = "Focus Rectangle Show";
            // 
            // UIControlSwitchRocker3WayEditorPlugIn
            // 
            this.Controls.Add(this.FocusRectangleShowCheckBox);
            this.Controls.Add(this.MouseWheelEnabledCheckBox);
            this.Controls.Add(this.KeyboardEnabledCheckBox);
            this.Name = "UIControlSwitchRocker3WayEditorPlugIn";
            this.Size = new System.Drawing.Size(336, 216);
            this.Title = "UI Control Editor";
            this.ResumeLayout(false);

        }
        #endregion
    }
}

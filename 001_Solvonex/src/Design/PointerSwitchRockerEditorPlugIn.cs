/*
 * Design-time editor panel for a rocker switch pointer. It has a single color picker, whose
 * PropertyName is Color, and a nested bevel editor added as a sub plug-in. That sub plug-in is
 * given the edited pointer's Bevel.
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
    [ToolboxItem(false)]
    [DesignerCategory("Form")]
    public class PointerSwitchRockerEditorPlugIn : PlugInStandard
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
            this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.SuspendLayout();
            // 
            // label4
            // 
            this.label4.LoadingBegin();
            this.label4.FocusControl = this.ColorPicker;
            this.label4.Location = new System.Drawing.Point(22, 35);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(34, 15);
            this.label4.Text = "Color";
            this.label4.UpdateFrameRate = 50;
            this.label4.LoadingEnd();
            // 
            // ColorPicker
            // 
            this.ColorPicker.Location = new System.Drawing.Point(56, 32);
            this.ColorPicker.Name = "ColorPicker";
            this.ColorPicker.PropertyName = "Color";
            this.ColorPicker.TabIndex = 0;
            // 
            // PointerSwitchRockerEditorPlugIn
            // 
            this.Controls.Add(this.label4);
            this.Controls.Add(this.ColorPicker);
            this.Name = "PointerSwitchRockerEditorPlugIn";
            this.Size = new System.Drawing.Size(288, 136);
            this.Title = "Pointer Editor";
            this.ResumeLayout(false);
        }

        #endregion

        Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
        Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;

        private System.ComponentModel.Container components = null;

        public PointerSwitchRockerEditorPlugIn()
        {
            //This call is required by the Windows.Forms Designer.
            InitializeComponent();
        }


        #region Sub plugins

        public override void CreateSubPlugIns()
        {
            AddSubPlugIn(new BevelMarginEditorPlugIn(), "Bevel", false);
        }

        /// <summary>
        /// Index 0 is the bevel editor added in CreateSubPlugIns. Value must be a
        /// PointerSwitchRocker, since the as-cast yields null for anything else and reading Bevel
        /// would then fail.
        /// </summary>
        public override void SetSubPlugInsValue()
        {
            SubPlugIns[0].Value = (Value as PointerSwitchRocker).Bevel;
        }

        #endregion
    }
}

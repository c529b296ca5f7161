/*
 * Windows Forms editor panel with a Row group holding Height and Spacing up-downs and a Col group
 * holding Width and Spacing up-downs; only Height and Width are given a maximum, 1000. Their
 * PropertyName strings RowHeight, RowSpacing, ColWidth and ColSpacing name the settings they edit,
 * and each FocusLabel points at its up-down. Unlike the LCD panel, it has no show check boxes.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
    /// <summary>
    /// Editor plug-in for the view matrix settings.
    /// </summary>
    [ToolboxItem(false)]
    [System.ComponentModel.DesignerCategory("Form")]
    public class MatrixSettingsViewEditorPlugIn : PlugInStandard
    {
        private System.Windows.Forms.GroupBox groupBox1;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label7;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label8;
        private System.Windows.Forms.GroupBox groupBox2;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label11;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label12;
        /// <summary>
        /// Within each group the tab order is size first (TabIndex 0) and then spacing (TabIndex
        /// 1), even though the spacing control is created first.
        /// </summary>
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown RowSpacingNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown RowHeightNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown ColSpacingNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown ColWidthNumericUpDown;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;

        /// <summary>
        /// Constructor for PlugIn.
        /// Call initial components.
        /// </summary>
        public MatrixSettingsViewEditorPlugIn()
        {
            // This call is required by the Win Form Designer.
            InitializeComponent();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // components is assigned nowhere in this class, so the null check prevents a call
                // through null.
                if (components != null)
                {
                    components.Dispose();
                }
            }
            // Called whether or not disposing is true, after the local cleanup.
            base.Dispose(disposing);
        }

        #region Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.RowSpacingNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.RowHeightNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.ColSpacingNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label11 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.ColWidthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label12 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.RowSpacingNumericUpDown);
            this.groupBox1.Controls.Add(this.label8);
            this.groupBox1.Controls.Add(this.RowHeightNumericUpDown);
            this.groupBox1.Controls.Add(this.label7);
            this.groupBox1.Location = new System.Drawing.Point(0, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(112, 80);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Row";
            // 
            // RowSpacingNumericUpDown
            // 
            this.RowSpacingNumericUpDown.Location = new System.Drawing.Point(56, 48);
            this.RowSpacingNumericUpDown.Name = "RowSpacingNumericUpDown";
            this.RowSpacingNumericUpDown.PropertyName = "RowSpacing";
            this.RowSpacingNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.RowSpacingNumericUpDown.TabIndex = 1;
            this.RowSpacingNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label8
            // 
            this.label8.LoadingBegin();
            this.label8.FocusControl = this.RowSpacingNumericUpDown;
            this.label8.Location = new System.Drawing.Point(9, 49);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(47, 15);
            this.label8.Text = "Spacing";
            this.label8.UpdateFrameRate = 50;
            this.label8.LoadingEnd();
            // 
            // RowHeightNumericUpDown
            // 
            this.RowHeightNumericUpDown.Location = new System.Drawing.Point(56, 24);
            this.RowHeightNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.RowHeightNumericUpDown.Name = "RowHeightNumericUpDown";
            this.RowHeightNumericUpDown.PropertyName = "RowHeight";
            this.RowHeightNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.RowHeightNumericUpDown.TabIndex = 0;
            this.RowHeightNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label7
            // 
            this.label7.LoadingBegin();
            this.label7.FocusControl = this.RowHeightNumericUpDown;
            this.label7.Location = new System.Drawing.Point(17, 25);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(39, 15);
            this.label7.Text = "Height";
            this.label7.UpdateFrameRate = 50;
            this.label7.LoadingEnd();
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.ColSpacingNumericUpDown);
            this.groupBox2.Controls.Add(this.label11);
            this.groupBox2.Controls.Add(this.ColWidthNumericUpDown);
            this.groupBox2.Controls.Add(this.label12);
            this.groupBox2.Location = new System.Drawing.Point(128, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(112, 80);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Col";
            // 
            // ColSpacingNumericUpDown
            // 
            this.ColSpacingNumericUpDown.Location = new System.Drawing.Point(56, 48);
            this.ColSpacingNumericUpDown.Name = "ColSpacingNumericUpDown";
            this.ColSpacingNumericUpDown.PropertyName = "ColSpacing";
            this.ColSpacingNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.ColSpacingNumericUpDown.TabIndex = 1;
            this.ColSpacingNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label11
            // 
            this.label11.LoadingBegin();
            this.label11.FocusControl = this.ColSpacingNumericUpDown;
            this.label11.Location = new System.Drawing.Point(9, 49);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(47, 15);
            this.label11.Text = "Spacing";
            this.label11.UpdateFrameRate = 50;
            this.label11.LoadingEnd();
            // 
            // ColWidthNumericUpDown
            // 
            this.ColWidthNumericUpDown.Location = new System.Drawing.Point(56, 24);
            this.ColWidthNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.ColWidthNumericUpDown.Name = "ColWidthNumericUpDown";
            this.ColWidthNumericUpDown.PropertyName = "ColWidth";
            this.ColWidthNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.ColWidthNumericUpDown.TabIndex = 0;
            this.ColWidthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label12
            // 
            this.label12.LoadingBegin();
            this.label12.FocusControl = this.ColWidthNumericUpDown;
            this.label12.Location = new System.Drawing.Point(20, 25);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(36, 15);
            this.label12.Text = "Width";
            this.label12.UpdateFrameRate = 50;
            this.label12.LoadingEnd();
            // 
            // MatrixSettingsViewEditorPlugIn
            // 
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Name = "MatrixSettingsViewEditorPlugIn";
            this.Size = new System.Drawing.Size(256, 96);
            this.Title = "Matrix Settings Editor";
            this.groupBox1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion
    }
}

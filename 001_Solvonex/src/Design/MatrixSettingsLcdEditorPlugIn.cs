/*
 * Windows Forms editor panel for MatrixSettingsLcd: a Row group and a Col group each hold a count
 * up-down limited to 1000, a cell spacing up-down and a spacing-show check box. The PropertyName
 * of each editable control names the setting it edits, and each FocusLabel points at the up-down
 * beside it. The constructor builds the whole layout through InitializeComponent.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Classes;

namespace Solvonex.Design
{
    /// <summary>
    /// Editor plug-in for the LCD matrix settings.
    /// </summary>
    [ToolboxItem(false)]
    [System.ComponentModel.DesignerCategory("Form")]
    public class MatrixSettingsLcdEditorPlugIn : PlugInStandard
    {
        private System.Windows.Forms.GroupBox groupBox1;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label8;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label9;
        private System.Windows.Forms.GroupBox groupBox2;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label10;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label11;
        /// <summary>
        /// PropertyName values are plain strings, so they must match the MatrixSettingsLcd property
        /// names letter for letter; the compiler will not catch a mismatch.
        /// </summary>
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown RowCountNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown ColCountNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown ColCellSpacingNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.CheckBox ColCellSpacingShowCheckBox;
        private Solvonex.Design.Plugin.EditorControls.NumericUpDown RowCellSpacingNumericUpDown;
        private Solvonex.Design.Plugin.EditorControls.CheckBox RowCellSpacingShowCheckBox;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;

        /// <summary>
        /// Constructor for PlugIn.
        /// Call initial components.
        /// </summary>
        public MatrixSettingsLcdEditorPlugIn()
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
                // components starts null and nothing in this class assigns it, so this check keeps
                // Dispose from calling through null.
                if (components != null)
                {
                    components.Dispose();
                }
            }
            // Runs after the local cleanup and also for finalizer calls, where disposing is false.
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
            this.RowCellSpacingShowCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.label9 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.RowCountNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.RowCellSpacingNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label8 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.ColCellSpacingShowCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.label10 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.ColCountNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.ColCellSpacingNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label11 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.RowCellSpacingShowCheckBox);
            this.groupBox1.Controls.Add(this.label9);
            this.groupBox1.Controls.Add(this.RowCellSpacingNumericUpDown);
            this.groupBox1.Controls.Add(this.label8);
            this.groupBox1.Controls.Add(this.RowCountNumericUpDown);
            this.groupBox1.Location = new System.Drawing.Point(8, 8);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(208, 96);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Row";
            // 
            // RowCellSpacingShowCheckBox
            // 
            this.RowCellSpacingShowCheckBox.Location = new System.Drawing.Point(80, 64);
            this.RowCellSpacingShowCheckBox.Name = "RowCellSpacingShowCheckBox";
            this.RowCellSpacingShowCheckBox.PropertyName = "RowCellSpacingShow";
            this.RowCellSpacingShowCheckBox.Size = new System.Drawing.Size(120, 24);
            this.RowCellSpacingShowCheckBox.TabIndex = 2;
            this.RowCellSpacingShowCheckBox.Text = "Cell Spacing Show";
            // 
            // label9
            // 
            this.label9.LoadingBegin();
            this.label9.FocusControl = this.RowCountNumericUpDown;
            this.label9.Location = new System.Drawing.Point(43, 17);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(37, 15);
            this.label9.Text = "Count";
            this.label9.UpdateFrameRate = 50;
            this.label9.LoadingEnd();
            // 
            // RowCountNumericUpDown
            // 
            this.RowCountNumericUpDown.Location = new System.Drawing.Point(80, 16);
            this.RowCountNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.RowCountNumericUpDown.Name = "RowCountNumericUpDown";
            this.RowCountNumericUpDown.PropertyName = "RowCount";
            this.RowCountNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.RowCountNumericUpDown.TabIndex = 0;
            this.RowCountNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // RowCellSpacingNumericUpDown
            // 
            this.RowCellSpacingNumericUpDown.Location = new System.Drawing.Point(80, 40);
            this.RowCellSpacingNumericUpDown.Name = "RowCellSpacingNumericUpDown";
            this.RowCellSpacingNumericUpDown.PropertyName = "RowCellSpacing";
            this.RowCellSpacingNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.RowCellSpacingNumericUpDown.TabIndex = 1;
            this.RowCellSpacingNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label8
            // 
            this.label8.LoadingBegin();
            this.label8.FocusControl = this.RowCellSpacingNumericUpDown;
            this.label8.Location = new System.Drawing.Point(11, 41);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(69, 15);
            this.label8.Text = "Cell Spacing";
            this.label8.UpdateFrameRate = 50;
            this.label8.LoadingEnd();
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.ColCellSpacingShowCheckBox);
            this.groupBox2.Controls.Add(this.label10);
            this.groupBox2.Controls.Add(this.ColCellSpacingNumericUpDown);
            this.groupBox2.Controls.Add(this.label11);
            this.groupBox2.Controls.Add(this.ColCountNumericUpDown);
            this.groupBox2.Location = new System.Drawing.Point(224, 8);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(208, 96);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Col";
            // 
            // ColCellSpacingShowCheckBox
            // 
            this.ColCellSpacingShowCheckBox.Location = new System.Drawing.Point(80, 64);
            this.ColCellSpacingShowCheckBox.Name = "ColCellSpacingShowCheckBox";
            this.ColCellSpacingShowCheckBox.PropertyName = "ColCellSpacingShow";
            this.ColCellSpacingShowCheckBox.Size = new System.Drawing.Size(120, 24);
            this.ColCellSpacingShowCheckBox.TabIndex = 2;
            this.ColCellSpacingShowCheckBox.Text = "Cell Spacing Show";
            // 
            // label10
            // 
            this.label10.LoadingBegin();
            this.label10.FocusControl = this.ColCountNumericUpDown;
            this.label10.Location = new System.Drawing.Point(43, 17);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(37, 15);
            this.label10.Text = "Count";
            this.label10.UpdateFrameRate = 50;
            this.label10.LoadingEnd();
            // 
            // ColCountNumericUpDown
            // 
            this.ColCountNumericUpDown.Location = new System.Drawing.Point(80, 16);
            this.ColCountNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.ColCountNumericUpDown.Name = "ColCountNumericUpDown";
            this.ColCountNumericUpDown.PropertyName = "ColCount";
            this.ColCountNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.ColCountNumericUpDown.TabIndex = 0;
            this.ColCountNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // ColCellSpacingNumericUpDown
            // 
            this.ColCellSpacingNumericUpDown.Location = new System.Drawing.Point(80, 40);
            this.ColCellSpacingNumericUpDown.Name = "ColCellSpacingNumericUpDown";
            this.ColCellSpacingNumericUpDown.PropertyName = "ColCellSpacing";
            this.ColCellSpacingNumericUpDown.Size = new System.Drawing.Size(48, 20);
            this.ColCellSpacingNumericUpDown.TabIndex = 1;
            this.ColCellSpacingNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label11
            // 
            this.label11.LoadingBegin();
            this.label11.FocusControl = this.ColCellSpacingNumericUpDown;
            this.label11.Location = new System.Drawing.Point(11, 41);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(69, 15);
            this.label11.Text = "Cell Spacing";
            this.label11.UpdateFrameRate = 50;
            this.label11.LoadingEnd();
            // 
            // MatrixSettingsLcdEditorPlugIn
            // 
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Name = "MatrixSettingsLcdEditorPlugIn";
            this.Size = new System.Drawing.Size(440, 128);
            this.Title = "Matrix Settings Editor";
            this.groupBox1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion
    }
}

/*
 * Design-time editor panel for one PointerCompass. Its controls are bound by PropertyName to
 * Visible, Value, Style, Color, Size, Margin and LineThickness. The Value property also gets a
 * nested ValueDoubleEditorPlugIn. CreateSubPlugIns must have run before SetSubPlugInsValue,
 * because the latter reads SubPlugIns[0].
 */
using System.Drawing;
using System.ComponentModel;
using Solvonex.Design.Plugin.EditorControls;

using Solvonex.Classes;

namespace Solvonex.Design
{
    /// <summary>
    /// Design time editor for a compass pointer.
    /// </summary>
    [DesignerCategory("Form")]
	[ToolboxItem(false)]
    public class PointerCompassEditorPlugIn : PlugInStandard
    {
        private NumericUpDown SizeNumericUpDown;
        private NumericUpDown MarginNumericUpDown;
        private FocusLabel label2;
        private FocusLabel label3;
        private FocusLabel label10;
        private ComboBox StyleComboBox;
        private FocusLabel label7;
        private NumericUpDown LineThicknessNumericUpDown;
        private FocusLabel label6;
        private CheckBox VisibleCheckBox;
        private ColorPicker ColorPicker;
        private EditBox NameTextBox;
        private FocusLabel focusLabel1;


        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;
        /// <summary>
        /// Designer default ganerated code.
        /// </summary>
        public PointerCompassEditorPlugIn()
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
        /// The three numeric boxes allow at most 1000, the value the decimal constructor builds
        /// from {1000, 0, 0, 0}.
        /// </summary>
        private void InitializeComponent()
        {
            this.SizeNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.MarginNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.label10 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.LineThicknessNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
            this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            this.focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.SuspendLayout();
            // 
            // SizeNumericUpDown
            // 
            this.SizeNumericUpDown.Location = new System.Drawing.Point(168, 136);
            this.SizeNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.SizeNumericUpDown.Name = "SizeNumericUpDown";
            this.SizeNumericUpDown.PropertyName = "Size";
            this.SizeNumericUpDown.Size = new System.Drawing.Size(56, 20);
            this.SizeNumericUpDown.TabIndex = 4;
            this.SizeNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // MarginNumericUpDown
            // 
            this.MarginNumericUpDown.Location = new System.Drawing.Point(168, 160);
            this.MarginNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.MarginNumericUpDown.Name = "MarginNumericUpDown";
            this.MarginNumericUpDown.PropertyName = "Margin";
            this.MarginNumericUpDown.Size = new System.Drawing.Size(56, 20);
            this.MarginNumericUpDown.TabIndex = 5;
            this.MarginNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label2
            // 
            this.label2.LoadingBegin();
            this.label2.FocusControl = this.MarginNumericUpDown;
            this.label2.Location = new System.Drawing.Point(127, 161);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(41, 15);
            this.label2.Text = "Margin";
            this.label2.UpdateFrameRate = 50D;
            this.label2.LoadingEnd();
            // 
            // label3
            // 
            this.label3.LoadingBegin();
            this.label3.FocusControl = this.SizeNumericUpDown;
            this.label3.Location = new System.Drawing.Point(139, 137);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(29, 15);
            this.label3.Text = "Size";
            this.label3.UpdateFrameRate = 50D;
            this.label3.LoadingEnd();
            // 
            // StyleComboBox
            // 
            this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.StyleComboBox.Location = new System.Drawing.Point(168, 88);
            this.StyleComboBox.Name = "StyleComboBox";
            this.StyleComboBox.PropertyName = "Style";
            this.StyleComboBox.Size = new System.Drawing.Size(136, 21);
            this.StyleComboBox.TabIndex = 2;
            // 
            // label10
            // 
            this.label10.LoadingBegin();
            this.label10.FocusControl = this.StyleComboBox;
            this.label10.Location = new System.Drawing.Point(136, 90);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(32, 15);
            this.label10.Text = "Style";
            this.label10.UpdateFrameRate = 50D;
            this.label10.LoadingEnd();
            // 
            // LineThicknessNumericUpDown
            // 
            this.LineThicknessNumericUpDown.Location = new System.Drawing.Point(168, 184);
            this.LineThicknessNumericUpDown.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.LineThicknessNumericUpDown.Name = "LineThicknessNumericUpDown";
            this.LineThicknessNumericUpDown.PropertyName = "LineThickness";
            this.LineThicknessNumericUpDown.Size = new System.Drawing.Size(56, 20);
            this.LineThicknessNumericUpDown.TabIndex = 6;
            this.LineThicknessNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label7
            // 
            this.label7.LoadingBegin();
            this.label7.FocusControl = this.LineThicknessNumericUpDown;
            this.label7.Location = new System.Drawing.Point(87, 185);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(81, 15);
            this.label7.Text = "Line Thickness";
            this.label7.UpdateFrameRate = 50D;
            this.label7.LoadingEnd();
            // 
            // label6
            // 
            this.label6.LoadingBegin();
            this.label6.FocusControl = this.ColorPicker;
            this.label6.Location = new System.Drawing.Point(134, 115);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(34, 15);
            this.label6.Text = "Color";
            this.label6.UpdateFrameRate = 50D;
            this.label6.LoadingEnd();
            // 
            // ColorPicker
            // 
            this.ColorPicker.Location = new System.Drawing.Point(168, 112);
            this.ColorPicker.Name = "ColorPicker";
            this.ColorPicker.PropertyName = "Color";
            this.ColorPicker.Size = new System.Drawing.Size(144, 21);
            this.ColorPicker.TabIndex = 3;
            // 
            // VisibleCheckBox
            // 
            this.VisibleCheckBox.Location = new System.Drawing.Point(168, 24);
            this.VisibleCheckBox.Name = "VisibleCheckBox";
            this.VisibleCheckBox.PropertyName = "Visible";
            this.VisibleCheckBox.TabIndex = 0;
            this.VisibleCheckBox.Text = "Visible";
            // 
            // NameTextBox
            // 
            this.NameTextBox.LoadingBegin();
            this.NameTextBox.Location = new System.Drawing.Point(168, 56);
            this.NameTextBox.Name = "NameTextBox";
            this.NameTextBox.PropertyName = "Value";
            this.NameTextBox.Size = new System.Drawing.Size(136, 20);
            this.NameTextBox.TabIndex = 1;
            this.NameTextBox.LoadingEnd();
            // 
            // focusLabel1
            // 
            this.focusLabel1.LoadingBegin();
            this.focusLabel1.FocusControl = this.NameTextBox;
            this.focusLabel1.Location = new System.Drawing.Point(132, 58);
            this.focusLabel1.Name = "focusLabel1";
            this.focusLabel1.Size = new System.Drawing.Size(36, 15);
            this.focusLabel1.Text = "Value";
            this.focusLabel1.UpdateFrameRate = 50D;
            this.focusLabel1.LoadingEnd();
            // 
            // PointerCompassEditorPlugIn
            // 
            this.Controls.Add(this.NameTextBox);
            this.Controls.Add(this.focusLabel1);
            this.Controls.Add(this.VisibleCheckBox);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.ColorPicker);
            this.Controls.Add(this.LineThicknessNumericUpDown);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.StyleComboBox);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.SizeNumericUpDown);
            this.Controls.Add(this.MarginNumericUpDown);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label3);
            this.Name = "PointerCompassEditorPlugIn";
            this.Size = new System.Drawing.Size(376, 272);
            this.ResumeLayout(false);

        }
		#endregion

		/// <summary>
        /// Creates subplugins for this form.
		/// </summary>
        public override void CreateSubPlugIns()
        {
            // This sub-plug-in is the first one added here, which is why SetSubPlugInsValue
            // addresses it as index 0.
            AddSubPlugIn(new ValueDoubleEditorPlugIn(), "Value", false);
        }
        /// <summary>
        /// Assings the form's values to the subplugins.
        /// </summary>
        public override void SetSubPlugInsValue()
        {
            // Value must be a PointerCompass. The sub-plug-in receives the pointer's own
            // ValueDouble instance, the same one the pointer's Value getter returns.
            SubPlugIns[0].Value = (Value as PointerCompass).Value;
        }
    }
}

/*
 * The Surface editor panel, returned by Surface.GetPlugIn, holds a style drop-down, an outline
 * check box and a color picker. Each control carries a PropertyName string that matches a Surface
 * property: Style, OutlineVisible or Color. The constructor builds and places all the controls
 * once through InitializeComponent.
 */
using System.ComponentModel;
using System.ComponentModel.Design;

using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Design;

using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	[ToolboxItem(false)]
    [DesignerCategory("Form")]
    public class SurfaceEditorPlugIn : Solvonex.Design.PlugInStandard
	{
		/// <summary>
		/// label4 and label5 are focus labels for the color picker and the style combo box.
		/// InitializeComponent links them through FocusControl, so each caption belongs to the
		/// control beside it.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
        private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
        private Solvonex.Design.Plugin.EditorControls.CheckBox OutlineVisibleheckBox;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public SurfaceEditorPlugIn() : base()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
        }

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}

			base.Dispose( disposing );
        }

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.OutlineVisibleheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            this.SuspendLayout();
            // 
            // ColorPicker
            // 
            this.ColorPicker.Location = new System.Drawing.Point(72, 104);
            this.ColorPicker.Name = "ColorPicker";
            this.ColorPicker.PropertyName = "Color";
            this.ColorPicker.TabIndex = 2;
            // 
            // label4
            // 
            this.label4.LoadingBegin();
            this.label4.FocusControl = this.ColorPicker;
            this.label4.Location = new System.Drawing.Point(38, 107);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(34, 15);
            this.label4.Text = "Color";
            this.label4.UpdateFrameRate = 50;
            this.label4.LoadingEnd();
            // 
            // label5
            // 
            this.label5.LoadingBegin();
            this.label5.FocusControl = this.StyleComboBox;
            this.label5.Location = new System.Drawing.Point(40, 26);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(32, 15);
            this.label5.Text = "Style";
            this.label5.UpdateFrameRate = 50;
            this.label5.LoadingEnd();
            // 
            // StyleComboBox
            // 
            this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.StyleComboBox.Location = new System.Drawing.Point(72, 24);
            this.StyleComboBox.Name = "StyleComboBox";
            this.StyleComboBox.PropertyName = "Style";
            this.StyleComboBox.Size = new System.Drawing.Size(141, 21);
            this.StyleComboBox.TabIndex = 0;
            // 
            // OutlineVisibleheckBox
            // 
            this.OutlineVisibleheckBox.Location = new System.Drawing.Point(72, 64);
            this.OutlineVisibleheckBox.Name = "OutlineVisibleheckBox";
            this.OutlineVisibleheckBox.PropertyName = "OutlineVisible";
            this.OutlineVisibleheckBox.TabIndex = 1;
            this.OutlineVisibleheckBox.Text = "Outline Visible";
            // 
            // SurfaceEditorPlugIn
            // 
            this.Controls.Add(this.OutlineVisibleheckBox);
            this.Controls.Add(this.StyleComboBox);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.ColorPicker);
            this.Name = "SurfaceEditorPlugIn";
            this.Size = new System.Drawing.Size(592, 208);
            this.Title = "Surface Editor";
            this.ResumeLayout(false);

        }
		#endregion
	}
}

/*
 * Design-time editor panel for a pipe tube with a style drop-down and a colour picker. Each editor
 * control is bound to a property of the edited object through its PropertyName, "Style" and
 * "Color". Each FocusLabel names the control it passes focus to.
 */
using System.Drawing;
using System.ComponentModel;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// <para>This control is used to define a pipe's tube configuration at design time.</para>
	/// </summary>
	[DesignerCategory("Form")]
	[ToolboxItem(false)]
	public class PipeTubeEditorPlugIn : PlugInStandard
	{
		private FocusLabel label4;
		private FocusLabel label5;
		private ComboBox StyleComboBox;
		private ColorPicker ColorPicker;
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Controls the gauge's tube layout properties.
		/// </summary>
		public PipeTubeEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if (disposing)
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
        /// The labels are configured between LoadingBegin and LoadingEnd.
        /// </summary>
        private void InitializeComponent()
        {
            this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            this.SuspendLayout();
            // 
            // ColorPicker
            // 
            this.ColorPicker.Location = new System.Drawing.Point(64, 48);
            this.ColorPicker.Name = "ColorPicker";
            this.ColorPicker.PropertyName = "Color";
            this.ColorPicker.TabIndex = 1;
            // 
            // label4
            // 
            this.label4.LoadingBegin();
            this.label4.FocusControl = this.ColorPicker;
            this.label4.Location = new System.Drawing.Point(30, 51);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(34, 15);
            this.label4.Text = "Color";
            this.label4.UpdateFrameRate = 50D;
            this.label4.LoadingEnd();
            // 
            // label5
            // 
            this.label5.LoadingBegin();
            this.label5.FocusControl = this.StyleComboBox;
            this.label5.Location = new System.Drawing.Point(32, 18);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(32, 15);
            this.label5.Text = "Style";
            this.label5.UpdateFrameRate = 50D;
            this.label5.LoadingEnd();
            // 
            // StyleComboBox
            // 
            this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.StyleComboBox.Location = new System.Drawing.Point(64, 16);
            this.StyleComboBox.Name = "StyleComboBox";
            this.StyleComboBox.PropertyName = "Style";
            this.StyleComboBox.Size = new System.Drawing.Size(141, 21);
            this.StyleComboBox.TabIndex = 0;
            // 
            // PipeTubeEditorPlugIn
            // 
            this.Controls.Add(this.StyleComboBox);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.ColorPicker);
            this.Name = "PipeTubeEditorPlugIn";
            this.Size = new System.Drawing.Size(488, 144);
            this.Title = "Tube Editor";
            this.ResumeLayout(false);

        }
		#endregion

	}
}

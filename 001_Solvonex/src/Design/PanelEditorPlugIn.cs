/*
 * Builds the editor page for Panel, which Panel.GetPlugIn returns. Its color pickers, font button,
 * rotation box, auto-size check box and frame-rate box are each bound to a Panel property through
 * their PropertyName string. Each FocusLabel caption is linked to its control. CreateSubPlugIns
 * adds nested editors named Title, Bevel and Border, and SetSubPlugInsValue passes each the
 * matching Panel member by position.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	[ToolboxItem(false)]
	[DesignerCategory("Form")]
	public class PanelEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private FocusLabel focusLabel3;
		/// <summary>
		/// Captioned on the left by focusLabel2 and followed on the right by focusLabel3's "(Max =
		/// 50)" hint.
		/// </summary>
		private Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private FocusLabel focusLabel2;

		private System.ComponentModel.Container components = null;

		public PanelEditorPlugIn()
		{
			InitializeComponent();
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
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
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(71, 74);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.Location = new System.Drawing.Point(120, 72);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 3;
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(272, 72);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 4;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(120, 16);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(59, 43);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(120, 40);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 2;
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(272, 16);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 1;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ForeColorPicker;
			this.label4.Location = new System.Drawing.Point(61, 19);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(59, 15);
			this.label4.Text = "Fore Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(160, 106);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(120, 104);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 5;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(16, 106);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// PanelEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.FontButton);
			this.Controls.Add(this.label4);
			this.Name = "PanelEditorPlugIn";
			this.Size = new System.Drawing.Size(448, 184);
			this.Title = "Panel Editor";
			this.ResumeLayout(false);

		}
		#endregion

		public override void CreateSubPlugIns()
		{
			// SetSubPlugInsValue reads these back by index (0 Title, 1 Bevel, 2 Border), so this
			// order and that one must stay in step.
			AddSubPlugIn (new PanelTitleEditorPlugIn(), "Title", false);
			AddSubPlugIn (new BevelMarginEditorPlugIn(), "Bevel", false);
			AddSubPlugIn (new BorderControlEditorPlugIn(), "Border", false);
		}

		/// <summary>
		/// Value must be a Panel from this namespace; the as-cast gives null for anything else, and
		/// the member reads then throw.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			(SubPlugIns[0])	.Value = (Value as Solvonex.Instrumentation.Professional.Panel).Title;
			(SubPlugIns[1])	.Value = (Value as Solvonex.Instrumentation.Professional.Panel).Bevel;
			(SubPlugIns[2])	.Value = (Value as Solvonex.Instrumentation.Professional.Panel).Border;
		}
	}
}

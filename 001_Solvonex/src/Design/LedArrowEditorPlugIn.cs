/*
 * Builds the design-time editor page for LedArrow. Each editor control names a LedArrow property
 * through PropertyName (Value, BackColor, Rotation, AutoSize, UpdateFrameRate), and three
 * sub-pages cover the Value, Indicator and Border objects.
 */
using System.ComponentModel;
using System.Drawing;

using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Instrumentation.Professional;
using Solvonex.Interfaces;

namespace Solvonex.Design {
	[ToolboxItem(false)]
	[DesignerCategory("Form")]
	public class LedArrowEditorPlugIn: PlugInStandard{
		#region Designer-Generated Declarations
		private CheckBox AutoSizeCheckBox;
		private FocusLabel label6;
		private ComboBox RotationComboBox;
		private FocusLabel label1;
		private ColorPicker BackColorPicker;
		private CheckBox ValueCheckBox;
		private FocusLabel focusLabel3;
		private EditBox UpdateFrameRateTextBox;
		private FocusLabel focusLabel2;
		#endregion
		#region Private Variables and Constructor
		private System.ComponentModel.Container components = null;

		public LedArrowEditorPlugIn(){
			InitializeComponent();
		}
		#endregion
		#region Dispose and Designer-Generated Code
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing ){
			if (disposing ){
				// components is never assigned in the code shown, so the null check keeps Dispose
				// from throwing.
				if (components != null ) components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ValueCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(288, 96);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 3;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(91, 96);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(45, 18);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50D;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(136, 96);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 2;
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(136, 56);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 1;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(79, 57);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(57, 18);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// ValueCheckBox
			// 
			this.ValueCheckBox.Location = new System.Drawing.Point(136, 16);
			this.ValueCheckBox.Name = "ValueCheckBox";
			this.ValueCheckBox.PropertyName = "Value";
			this.ValueCheckBox.TabIndex = 0;
			this.ValueCheckBox.Text = "Value";
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(176, 130);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(59, 14);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50D;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(136, 128);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 4;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(33, 130);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(103, 14);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50D;
			this.focusLabel2.LoadingEnd();
			// 
			// LedArrowEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.ValueCheckBox);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Name = "LedArrowEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 216);
			this.Title = "Led Arrow Editor";
			this.ResumeLayout(false);
		}
		#endregion        
		#endregion
		
		/// <summary>
		/// The order of these calls fixes the SubPlugIns indexes that SetSubPlugInsValue relies on:
		/// 0 is Value, 1 is Indicator and 2 is Border. Reordering one method means reordering the
		/// other.
		/// </summary>
		public override void CreateSubPlugIns(){
			AddSubPlugIn(new ValueBooleanEditorPlugIn(), "Value", false);
			AddSubPlugIn(new IndicatorLedArrowEditorPlugIn(), "Indicator", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}

		public override void SetSubPlugInsValue(){
			// Value here is the edited object; it is expected to be a LedArrow, otherwise the
			// as-casts yield null.
			SubPlugIns[0].Value = (Value as LedArrow).Value;
			SubPlugIns[1].Value = (Value as LedArrow).Indicator;
			SubPlugIns[2].Value = (Value as LedArrow).Border;
		}
	}
}

/*
 * Builds the Switch Quad property editor panel. Labelled editor controls are laid out on the
 * panel, and each is bound through PropertyName to one property of the edited object. Seven nested
 * editors are attached for the object's sub-objects. CreateSubPlugIns adds those nested editors in
 * a fixed order, and SetSubPlugInsValue later fills them by index from Value cast to SwitchQuad,
 * so the two lists must stay in the same order.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex;
using Solvonex.Design;
using Solvonex.Instrumentation.Professional;
using Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Design
{
	[ToolboxItem(false)]
	[DesignerCategory("Form")]
	public class SwitchQuadEditorPlugIn : Solvonex.Design.PlugInStandard 
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.EditBox NameTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel1;
		private Solvonex.Design.Plugin.EditorControls.EditBox editBox1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel4;
		private System.ComponentModel.Container components = null;

		public SwitchQuadEditorPlugIn()
		{
			InitializeComponent();
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing && (components != null) )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}
		/// <summary>
		/// Each FocusLabel is configured between LoadingBegin and LoadingEnd and names the editor
		/// it belongs to in FocusControl. The editors carry TabIndex 0 to 5, running top to bottom
		/// and then left to right.
		/// </summary>
		private void InitializeComponent()
		{
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.editBox1 = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(95, 122);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(144, 120);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 3;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(83, 91);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(144, 88);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 2;
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(296, 120);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 4;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// NameTextBox
			// 
			this.NameTextBox.LoadingBegin();
			this.NameTextBox.Location = new System.Drawing.Point(144, 16);
			this.NameTextBox.Name = "NameTextBox";
			this.NameTextBox.PropertyName = "ValueX";
			this.NameTextBox.Size = new System.Drawing.Size(136, 20);
			this.NameTextBox.TabIndex = 0;
			this.NameTextBox.LoadingEnd();
			// 
			// focusLabel1
			// 
			this.focusLabel1.LoadingBegin();
			this.focusLabel1.FocusControl = this.NameTextBox;
			this.focusLabel1.Location = new System.Drawing.Point(101, 18);
			this.focusLabel1.Name = "focusLabel1";
			this.focusLabel1.Size = new System.Drawing.Size(43, 15);
			this.focusLabel1.Text = "ValueX";
			this.focusLabel1.UpdateFrameRate = 50;
			this.focusLabel1.LoadingEnd();
			// 
			// editBox1
			// 
			this.editBox1.LoadingBegin();
			this.editBox1.Location = new System.Drawing.Point(144, 48);
			this.editBox1.Name = "editBox1";
			this.editBox1.PropertyName = "ValueY";
			this.editBox1.Size = new System.Drawing.Size(136, 20);
			this.editBox1.TabIndex = 1;
			this.editBox1.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.editBox1;
			this.focusLabel2.Location = new System.Drawing.Point(101, 50);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(43, 15);
			this.focusLabel2.Text = "ValueY";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(184, 154);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(144, 152);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 5;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel4
			// 
			this.focusLabel4.LoadingBegin();
			this.focusLabel4.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel4.Location = new System.Drawing.Point(40, 154);
			this.focusLabel4.Name = "focusLabel4";
			this.focusLabel4.Size = new System.Drawing.Size(104, 15);
			this.focusLabel4.Text = "Update Frame Rate";
			this.focusLabel4.UpdateFrameRate = 50;
			this.focusLabel4.LoadingEnd();
			// 
			// SwitchQuadEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel4);
			this.Controls.Add(this.editBox1);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.NameTextBox);
			this.Controls.Add(this.focusLabel1);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.label6);
			this.Name = "SwitchQuadEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 200);
			this.Title = "Switch Quad Editor";
			this.ResumeLayout(false);
		}
		#region CreateSubPlugIns
		public override void CreateSubPlugIns()
		{
			AddSubPlugIn(new PointerSwitchQuadEditorPlugIn(),"Switch",false);
			AddSubPlugIn(new ValueDoubleEditorPlugIn(),"Value X",false);
			AddSubPlugIn(new ValueDoubleEditorPlugIn(),"Value Y",false);
			AddSubPlugIn(new StepperEditorPlugIn(),"Stepper X",false);
			AddSubPlugIn(new StepperEditorPlugIn(),"Stepper Y",false);
			AddSubPlugIn(new UIControlEditorPlugIn(),"UI Control",false);
			AddSubPlugIn(new BorderControlEditorPlugIn(),"Border",false);
		}
		#endregion
		#region SetSubPlugInsValue
		public override void SetSubPlugInsValue()
		{
			// This assumes Value is a SwitchQuad; for any other type the as-cast gives null and
			// the member access throws NullReferenceException. Indices 0 to 6 follow the add order
			// in CreateSubPlugIns, from Switch through Border.
			SubPlugIns[0].Value = (Value as SwitchQuad).Switch;
			SubPlugIns[1].Value = (Value as SwitchQuad).ValueX;
			SubPlugIns[2].Value = (Value as SwitchQuad).ValueY;
			SubPlugIns[3].Value = (Value as SwitchQuad).StepperX;
			SubPlugIns[4].Value = (Value as SwitchQuad).StepperY;
			SubPlugIns[5].Value = (Value as SwitchQuad).UIControl;
			SubPlugIns[6].Value = (Value as SwitchQuad).Border;
		}
		#endregion
	}
}

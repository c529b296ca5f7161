/*
 * Top-level design-time editor for the Motor control. Its own controls bind by PropertyName to
 * BackColor, Rotation, AutoSize and UpdateFrameRate. CreateSubPlugIns adds five child editors, for
 * animation, port, fan, base and border. SetSubPlugInsValue then gives each child the matching
 * sub-object of the edited Motor. The two methods are linked by position, because each child is
 * looked up by the index it got when it was added. The "(Max = 50)" label is display text only,
 * and nothing in this class enforces that limit.
 */
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Text;
using System.Drawing.Drawing2D;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	/// <summary>
	///  Contains all of the plugin controls relating to the designer of the Motor control.
	/// </summary>
	// ATTRIBUTES
	// * CATEGORY
	[
	ToolboxItem(false),
	DesignerCategory("Form")
	]
	// CLASS
	public class MotorEditorPlugIn : PlugInStandard
	{
		// * CONTROLS
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
		// * COMPONENT DESIGNER
		private System.ComponentModel.Container components = null;
		
		// CSTOR/DSTOR
		// *
		public MotorEditorPlugIn()
		{
			InitializeComponent();
		} // Constructor
		// *
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			} // if disposing
			base.Dispose(disposing);
		} // Dispose
		// * Component Designer generated code
		private void InitializeComponent()
		{
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(128, 16);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(67, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(128, 48);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 1;
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(79, 50);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(280, 48);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 2;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(168, 82);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(128, 80);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 3;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(24, 82);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// MotorEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label1);
			this.Name = "MotorEditorPlugIn";
			this.Size = new System.Drawing.Size(408, 136);
			this.Title = "Motor Editor";
			this.ResumeLayout(false);
		} // InitializeComponent
		// *
		// ADD SUB PLUG INS
		public override void CreateSubPlugIns() // CreateSubPlugIns
		{
			// The order here fixes the SubPlugIns indexes used in SetSubPlugInsValue, so a reorder
			// or insertion must be mirrored there.
			AddSubPlugIn(new AnimationEditorPlugIn(), "Animation", false);
			AddSubPlugIn(new MotorPortEditorPlugIn(), "Port", false);
			AddSubPlugIn(new MotorFanEditorPlugIn(), "Fan", false);
			AddSubPlugIn(new MotorBaseEditorPlugIn(), "Base", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		} // CreateSubPlugIns
		/// <summary>
		/// Value must be a Motor, because the cast result is dereferenced without a check.
		/// </summary>
		public override void SetSubPlugInsValue() // SetSubPlugInsValue
		{
			// Index 0 is the animation editor added first above, 1 the port, 2 the fan, 3 the base
			// and 4 the border.
			SubPlugIns[0].Value = (Value as Motor).Animation;
			SubPlugIns[1].Value = (Value as Motor).Port;
			SubPlugIns[2].Value = (Value as Motor).Fan;
			SubPlugIns[3].Value = (Value as Motor).Base;
			SubPlugIns[4].Value = (Value as Motor).Border;
		} // SetSubPlugInsValue
	} // MotorEditorPlugIn
} // Solvonex.Design

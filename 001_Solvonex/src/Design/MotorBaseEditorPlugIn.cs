/*
 * Design-time editor panel for a MotorBase. It holds a check box, a drop-down list and a color
 * picker, each tied by its PropertyName to the Visible, Style or Color property of the edited
 * object. Two focus labels point at the drop-down and the picker. InitializeComponent runs in the
 * constructor and builds and places all five controls inside a suspended layout.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Design;
using System.ComponentModel.Design;

using Solvonex.Design;
using Solvonex.Types;
using Solvonex.Events;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	///   Contains all of the plugins controls relating to the designer of the MotorBase class.
	/// </summary>
	// DESIGNER CATEGORY
	[
	DesignerCategory("Form"),
	ToolboxItem(false)
	]
	// CLASS
	public class MotorBaseEditorPlugIn : PlugInStandard
	{
		// * CONTROLS
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		// * COMPONENT DESIGNER
		private System.ComponentModel.Container components = null;

		// CSTOR/DSTOR
		// * Constructor
		public MotorBaseEditorPlugIn()
		{
			// The controls must exist before the panel is shown or bound to a value.
			InitializeComponent();
		} // MotorBaseEditorPlugIn
		// *
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				// components starts as null and nothing in this class assigns it, so the check
				// keeps the Dispose call from running on null.
				if (components != null)
				{
					components.Dispose();
				}
			} // if disposing
			// Base disposal runs on both the disposing and non-disposing paths.
			base.Dispose(disposing);
		} // Dispose
		// * Component Designer generated code
		private void InitializeComponent()
		{
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(48, 72);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.TabIndex = 2;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorPicker;
			this.label4.Location = new System.Drawing.Point(14, 75);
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
			this.label5.Location = new System.Drawing.Point(16, 42);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(32, 15);
			this.label5.Text = "Style";
			this.label5.UpdateFrameRate = 50;
			this.label5.LoadingEnd();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(48, 40);
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(141, 21);
			this.StyleComboBox.TabIndex = 1;
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(48, 8);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(64, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// MotorBaseEditorPlugIn
			// 
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.ColorPicker);
			this.Name = "MotorBaseEditorPlugIn";
			this.Size = new System.Drawing.Size(448, 120);
			this.Title = "Base Editor";
			this.ResumeLayout(false);
		} // InitializeComponent
	} // MotorBaseEditorPlugIn
} // Solvonex.Design

/*
 * Provides the designer editor panel for a GaugeTube control. InitializeComponent builds a fixed
 * layout of editor controls, each bound through PropertyName to a property of the edited object,
 * and labels that pass focus to their paired control. CreateSubPlugIns registers five sub-editors.
 * SetSubPlugInsValue then hands each one a part of the edited GaugeTube by position, so the two
 * methods must list their parts in the same order.
 */
namespace Solvonex.Design
{
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;

	using Solvonex.Types;

	using Solvonex.Classes;
	using Solvonex.Interfaces;
	using Solvonex.Design.Plugin.EditorControls;

	using Solvonex.Design;
	using Solvonex.Design.Plugin;
	using Solvonex;
	using Solvonex.Instrumentation.Professional;
	using Design;

	/// <summary>
	/// ToolboxItem(false) keeps this panel out of the designer toolbox; it is only built by code.
	/// </summary>
	[DesignerCategory("Form"), System.ComponentModel.ToolboxItem(false)]
	public class GaugeTubeEditorPlugIn : Solvonex.Design.PlugInStandard
	{
	
		#region Controls
	
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.EditBox NameTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;

		#endregion
		
		#region Class | Methods
		
		private System.ComponentModel.Container components = null;

		public GaugeTubeEditorPlugIn()
		{
			InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
			if(disposing) if(components != null) components.Dispose();
			base.Dispose(disposing);
		}
	
		private void InitializeComponent()
		{
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(280, 72);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 2;
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(280, 128);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 5;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(79, 130);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50D;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.Location = new System.Drawing.Point(128, 128);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 4;
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(128, 96);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 3;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(67, 99);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(128, 72);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ForeColorPicker;
			this.label2.Location = new System.Drawing.Point(69, 75);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(59, 15);
			this.label2.Text = "Fore Color";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// NameTextBox
			// 
			this.NameTextBox.LoadingBegin();
			this.NameTextBox.Location = new System.Drawing.Point(128, 8);
			this.NameTextBox.Name = "NameTextBox";
			this.NameTextBox.PropertyName = "Value";
			this.NameTextBox.Size = new System.Drawing.Size(136, 20);
			this.NameTextBox.TabIndex = 0;
			this.NameTextBox.LoadingEnd();
			// 
			// focusLabel1
			// 
			this.focusLabel1.LoadingBegin();
			this.focusLabel1.FocusControl = this.NameTextBox;
			this.focusLabel1.Location = new System.Drawing.Point(92, 10);
			this.focusLabel1.Name = "focusLabel1";
			this.focusLabel1.Size = new System.Drawing.Size(36, 15);
			this.focusLabel1.Text = "Value";
			this.focusLabel1.UpdateFrameRate = 50D;
			this.focusLabel1.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(168, 162);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50D;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(128, 160);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 6;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(24, 162);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50D;
			this.focusLabel2.LoadingEnd();
			// 
			// GaugeTubeEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.NameTextBox);
			this.Controls.Add(this.focusLabel1);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.FontButton);
			this.Controls.Add(this.label6);
			this.Name = "GaugeTubeEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 200);
			this.Title = "Gauge Tube Editor";
			this.ResumeLayout(false);
		}
		
		public override void CreateSubPlugIns()
		{
			// The order here sets the indexes 0 to 4 that SetSubPlugInsValue relies on; adding or
			// moving an entry means changing both methods.
			AddSubPlugIn(new ValueDoubleEditorPlugIn(), "Value", false);
			AddSubPlugIn(new PointerGaugeTubeEditorPlugIn(), "Tube", false);
			AddSubPlugIn(new ScaleDisplayLinearEditorPlugIn(), "Scale Display", false);
			AddSubPlugIn(new ScaleRangeLinearEditorPlugIn(), "Scale Range", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}
		
		public override void SetSubPlugInsValue()
		{
			// Value must be a GaugeTube: the as cast yields null for any other type, and each
			// member access then throws a NullReferenceException.
			SubPlugIns[0].Value = (Value as GaugeTube).Value;
			SubPlugIns[1].Value = (Value as GaugeTube).Tube;
			SubPlugIns[2].Value = (Value as GaugeTube).ScaleDisplay;
			SubPlugIns[3].Value = (Value as GaugeTube).ScaleRange;
			SubPlugIns[4].Value = (Value as GaugeTube).Border;
		}

		#endregion

	}
}

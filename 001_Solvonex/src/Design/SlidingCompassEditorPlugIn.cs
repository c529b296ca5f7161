/*
 * Builds the editor panel for a sliding compass from a fixed layout of editor controls, each
 * naming through PropertyName the compass property it edits, with each focus label pointing at the
 * control it captions. Nested parts are edited by five sub-plug-ins: CreateSubPlugIns adds them in
 * a fixed order, and SetSubPlugInsValue then hands each one the matching part of the compass by
 * index, so it depends on that order.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Instrumentation.Professional;
using Solvonex.Instrumentation;
using Solvonex.Interfaces;
using Solvonex.Components.Design;

using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Design
{
	/// <summary>
	/// ToolboxItem(false) keeps the panel out of the toolbox.
	/// </summary>
	[
	ToolboxItem(false),
	DesignerCategory("Form")
	] 
	public class SlidingCompassEditorPlugIn : PlugInStandard
	{
		// Variables
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.EditBox NameTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
		private System.ComponentModel.Container components = null;

		// Constructor
		public SlidingCompassEditorPlugIn()
		{
			// This call is required by the Windows Form Designer.
			//
			// Do not add any Initialization after the InitializeComponent() call.
			//
			InitializeComponent();
		}

		// Dispose function
		protected override void Dispose( bool disposing )
		{
			// Owned components are released only on an explicit dispose, but base.Dispose runs in
			// both cases.
			if ( disposing )
			{
				if( components != null )
					components.Dispose();
			}
			base.Dispose( disposing );
		}

		// Automatically created by the designer, do not modify
		private void InitializeComponent()
		{
			label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(87, 130);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
			this.RotationComboBox.Location = new System.Drawing.Point(136, 128);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 4;
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(288, 72);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 2;
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(136, 72);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 1;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(75, 99);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(136, 96);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 3;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ForeColorPicker;
			this.label4.Location = new System.Drawing.Point(77, 75);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(59, 15);
			this.label4.Text = "Fore Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(288, 128);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 5;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// NameTextBox
			// 
			this.NameTextBox.LoadingBegin();
			this.NameTextBox.Location = new System.Drawing.Point(136, 8);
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
			this.focusLabel1.Location = new System.Drawing.Point(100, 10);
			this.focusLabel1.Name = "focusLabel1";
			this.focusLabel1.Size = new System.Drawing.Size(36, 15);
			this.focusLabel1.Text = "Value";
			this.focusLabel1.UpdateFrameRate = 50;
			this.focusLabel1.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(176, 162);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(136, 160);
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
			this.focusLabel2.Location = new System.Drawing.Point(32, 162);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// SlidingCompassEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.NameTextBox);
			this.Controls.Add(this.focusLabel1);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.FontButton);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.RotationComboBox);
			this.Name = "SlidingCompassEditorPlugIn";
			this.Size = new System.Drawing.Size(440, 208);
			this.Title = "Sliding Compass Editor";
			this.ResumeLayout(false);
		}

		// Create any sub-PlugIns
		public override void CreateSubPlugIns()
		{
			// The call order sets SubPlugIns indexes 0 to 4, which SetSubPlugInsValue reads back;
			// reordering or inserting here needs the same change there.
			AddSubPlugIn(new PointerSlidingScaleCollectionEditorPlugIn(), "Pointers", false);
			AddSubPlugIn(new ScaleDisplayLinearEditorPlugIn(), "Scale Display", false);
			AddSubPlugIn(new ScaleRangeLinearEditorPlugIn(), "Scale Range", false);
			AddSubPlugIn(new SlidingScaleBackgroundEditorPlugIn(), "Scale Background", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}

		// Set the sub-PlugIns values
		public override void SetSubPlugInsValue()
		{
			// If Value is not a SlidingCompass, each cast gives null and the property access
			// throws.
			this.SubPlugIns[0].Value = (this.Value as SlidingCompass).Pointers;	
			this.SubPlugIns[1].Value = (this.Value as SlidingCompass).ScaleDisplay;
			this.SubPlugIns[2].Value = (this.Value as SlidingCompass).ScaleRange;
			this.SubPlugIns[3].Value = (this.Value as SlidingCompass).ScaleBackground;
			this.SubPlugIns[4].Value = (this.Value as SlidingCompass).Border;
		}
	}
}

/*
 * Supplies the design-time editing support for the matrix buttons.
 * MatrixButtonCollection.GetPlugIn returns MatrixButtonCollectionEditorPlugIn, which keeps a pool
 * holding one MatrixButtonEditorPlugIn and hands that same panel out for every MatrixButton item.
 * The panel's controls each carry a PropertyName (Visible, Enabled, Pushed, Text, Style, Font,
 * ForeColor, BackColor) that ties them to a property of the selected button. MatrixButtons names
 * MatrixButtonsDesigner in its Designer attribute, and the designer hides the inherited properties
 * and events that the control does not use.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Solvonex;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Classes;

namespace Solvonex.Design
{
#region Classes
	[ToolboxItem(false)]
	[DesignerCategory("code")]
	public class MatrixButtonCollectionEditorPlugIn : PlugInCollection
    {
		/// <summary>
		/// Class Contructor.
		/// </summary>
		public MatrixButtonCollectionEditorPlugIn()
        {
			Title = "Button Collection Editor";
		}
		/// Overridden method to create the collection of available plugins
		protected override PlugInStandard[] CreatePlugInPool()
        {
			// The pool has exactly one slot because MatrixButton is the only item type this
			// collection holds, as Types below also states.
			PlugInStandard[] plugInPool = new PlugInStandard[1];
			plugInPool[0] = new MatrixButtonEditorPlugIn();
			return plugInPool;
		}
		/// Overridden method to retrieve the plugin matching the class instance provided
		protected override PlugInStandard GetClassPlugIn(object value)
        {
			// Any other value gets no editor panel, so the caller receives null.
			if(value is MatrixButton)
            {
				return PlugInPool[0]; 
			}
			return null; 	
		}
		/// Overridden method to retrieve the index of the plugin matching the class instance provided
		protected override int GetPlugInIndex(object value)
        {
			// Both branches give 0, which is the only valid index into the one-entry pool.
			if(value is MatrixButton)
            {
				return 0; 
			}
			return 0; 
		}
		protected override System.Type[] Types
		{
			get
            {
				// These are the item types the collection editor can create. There is one entry,
				// matching the single pooled plug-in.
				return new System.Type[] {typeof(Solvonex.Classes.MatrixButton)};
			}
		}
	}
	[DesignerCategory("Form")]
	[ToolboxItem(false)]
	public class MatrixButtonEditorPlugIn : PlugInStandard
	{
        private Solvonex.Design.Plugin.EditorControls.CheckBox PushedCheckBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label9;
        private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label10;
        private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
        private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
        private Solvonex.Design.Plugin.EditorControls.CheckBox EnabledCheckBox;
        private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
        private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
        private Solvonex.Design.Plugin.EditorControls.EditBox TextBox;

		/// Required designer variable.
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Class Contructor.
		/// </summary>
		public MatrixButtonEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The components container is only disposed on an explicit Dispose call. On the
			// finalizer path managed members are left alone.
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.PushedCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.label9 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label10 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.EnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// PushedCheckBox
			// 
			this.PushedCheckBox.Location = new System.Drawing.Point(64, 44);
			this.PushedCheckBox.Name = "PushedCheckBox";
			this.PushedCheckBox.PropertyName = "Pushed";
			this.PushedCheckBox.TabIndex = 2;
			this.PushedCheckBox.Text = "Pushed";
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(64, 130);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 5;
			// 
			// label9
			// 
			this.label9.LoadingBegin();
			this.label9.FocusControl = this.TextBox;
			this.label9.Location = new System.Drawing.Point(35, 78);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(29, 15);
			this.label9.Text = "Text";
			this.label9.UpdateFrameRate = 50D;
			this.label9.LoadingEnd();
			// 
			// TextBox
			// 
			this.TextBox.LoadingBegin();
			this.TextBox.Location = new System.Drawing.Point(64, 76);
			this.TextBox.Name = "TextBox";
			this.TextBox.PropertyName = "Text";
			this.TextBox.Size = new System.Drawing.Size(120, 20);
			this.TextBox.TabIndex = 3;
			this.TextBox.LoadingEnd();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(64, 100);
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(121, 21);
			this.StyleComboBox.TabIndex = 4;
			// 
			// label10
			// 
			this.label10.LoadingBegin();
			this.label10.FocusControl = this.StyleComboBox;
			this.label10.Location = new System.Drawing.Point(32, 102);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(32, 15);
			this.label10.Text = "Style";
			this.label10.UpdateFrameRate = 50D;
			this.label10.LoadingEnd();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(64, 4);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(64, 184);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(144, 21);
			this.BackColorPicker.TabIndex = 7;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.BackColorPicker;
			this.label3.Location = new System.Drawing.Point(3, 187);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(61, 15);
			this.label3.Text = "Back Color";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(64, 160);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(144, 21);
			this.ForeColorPicker.TabIndex = 6;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ForeColorPicker;
			this.label4.Location = new System.Drawing.Point(5, 163);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(59, 15);
			this.label4.Text = "Fore Color";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// EnabledCheckBox
			// 
			this.EnabledCheckBox.Location = new System.Drawing.Point(64, 24);
			this.EnabledCheckBox.Name = "EnabledCheckBox";
			this.EnabledCheckBox.PropertyName = "Enabled";
			this.EnabledCheckBox.TabIndex = 1;
			this.EnabledCheckBox.Text = "Enabled";
			// 
			// MatrixButtonEditorPlugIn
			// 
			this.Controls.Add(this.EnabledCheckBox);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label10);
			this.Controls.Add(this.label9);
			this.Controls.Add(this.TextBox);
			this.Controls.Add(this.FontButton);
			this.Controls.Add(this.PushedCheckBox);
			this.Name = "MatrixButtonEditorPlugIn";
			this.Size = new System.Drawing.Size(248, 256);
			this.ResumeLayout(false);

		}
	}
	public class MatrixButtonsDesigner : ControlDesigner
    {
		protected override void PostFilterProperties(System.Collections.IDictionary properties)
        {
            // filter out what you don't want
			base.PostFilterProperties(properties);
			// Base filtering runs first, and these entries are then removed so the designer does
			// not list them for MatrixButtons.
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
		}
        protected override void PostFilterEvents(IDictionary events)
        {
            base.PostFilterEvents(events);
			// Each removed event matches a property hidden above, so neither appears in the
			// designer.
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
        }
	}
#endregion
}

/*
 * An editor page for a Knob: InitializeComponent lays out edit boxes, colour pickers, a font
 * button and a check box, each given a knob property by PropertyName (Value, ForeColor, BackColor,
 * Font, AutoSize, UpdateFrameRate). CreateSubPlugIns adds eight sub-pages in a fixed order, and
 * SetSubPlugInsValue hands each one the knob part at that same index. SetSubPlugInsValue therefore
 * needs CreateSubPlugIns to have run first.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Instrumentation.Standard;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a Knob, with sub-pages for its value, body, pointer, off switch, scale, user
	/// interface and border.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class KnobEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// Each FocusLabel below has its FocusControl set to the box beside it: label1 to
		/// ValueTextBox, label2 and label3 to the two colour pickers, and label4 to
		/// UpdateFrameRateTextBox.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.EditBox ValueTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Only this page's own controls are built here; the sub-pages are added by
		/// CreateSubPlugIns.
		/// </summary>
		public KnobEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support, do not modify the contents of this
		/// method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.ValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// ValueTextBox
			// 
			this.ValueTextBox.LoadingBegin();
			this.ValueTextBox.Location = new System.Drawing.Point(128, 8);
			this.ValueTextBox.Name = "ValueTextBox";
			this.ValueTextBox.PropertyName = "Value";
			this.ValueTextBox.Size = new System.Drawing.Size(136, 20);
			this.ValueTextBox.TabIndex = 0;
			this.ValueTextBox.LoadingEnd();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ValueTextBox;
			this.label1.Location = new System.Drawing.Point(90, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(38, 15);
			this.label1.Text = "Value";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(128, 40);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ForeColorPicker;
			this.label2.Location = new System.Drawing.Point(60, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(68, 15);
			this.label2.Text = "Fore Color";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(128, 72);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 2;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.BackColorPicker;
			this.label3.Location = new System.Drawing.Point(60, 74);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(68, 15);
			this.label3.Text = "Back Color";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(280, 40);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 3;
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(280, 72);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.Size = new System.Drawing.Size(86, 24);
			this.AutoSizeCheckBox.TabIndex = 4;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(128, 104);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 5;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.UpdateFrameRateTextBox;
			this.label4.Location = new System.Drawing.Point(18, 106);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(110, 15);
			this.label4.Text = "Update Frame Rate";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// KnobEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ValueTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.FontButton);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Name = "KnobEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 240);
			this.Title = "Knob Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The order here fixes the SubPlugIns indexes that SetSubPlugInsValue uses.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			// The add order sets each page's index, from Value at 0 up to Border at 7. Moving or
			// adding a page here means changing the indexes in SetSubPlugInsValue to match.
			AddSubPlugIn(new ValueDoubleEditorPlugIn(), "Value", false);
			AddSubPlugIn(new KnobBodyEditorPlugIn(), "Body", false);
			AddSubPlugIn(new PointerKnobEditorPlugIn(), "Pointer", false);
			AddSubPlugIn(new KnobOffSwitchEditorPlugIn(), "Off Switch", false);
			AddSubPlugIn(new ScaleDisplayAngularEditorPlugIn(), "Scale Display", false);
			AddSubPlugIn(new ScaleRangeAngularEditorPlugIn(), "Scale Range", false);
			AddSubPlugIn(new UIControlValveEditorPlugIn(), "UI Control", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
		}

		public override void SetSubPlugInsValue()
		{
			// Value must hold a Knob, or the cast throws InvalidCastException before any page is
			// set.
			Knob knob = (Knob)Value;
			SubPlugIns[0].Value = knob.Value;
			SubPlugIns[1].Value = knob.Body;
			SubPlugIns[2].Value = knob.Pointer;
			SubPlugIns[3].Value = knob.OffSwitch;
			SubPlugIns[4].Value = knob.ScaleDisplay;
			SubPlugIns[5].Value = knob.ScaleRange;
			SubPlugIns[6].Value = knob.UIControl;
			SubPlugIns[7].Value = knob.Border;
		}
	}
}

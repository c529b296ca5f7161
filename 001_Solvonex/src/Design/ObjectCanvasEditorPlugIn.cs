/*
 * Builds an editor page for an ObjectCanvas. Each editor control is bound to a property of the
 * edited object through its PropertyName string, and each FocusLabel is linked through
 * FocusControl to the control it captions. CreateSubPlugIns registers three nested editors named
 * Display, Items and Border. SetSubPlugInsValue then gives each one the matching member of the
 * ObjectCanvas held in Value, matched by its position in SubPlugIns.
 */
using System;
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
	public class ObjectCanvasEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker GrabHandleDisabledColorPicker;
		private FocusLabel focusLabel3;
		/// <summary>
		/// The frame-rate box has two labels: focusLabel2 is the caption on its left, and
		/// focusLabel3, aligned to the box's right side, shows the "(Max = 50)" hint.
		/// </summary>
		private Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private FocusLabel focusLabel2;

		private System.ComponentModel.Container components = null;

		public ObjectCanvasEditorPlugIn()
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
			this.FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.GrabHandleDisabledColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// FontButton
			// 
			this.FontButton.Location = new System.Drawing.Point(352, 72);
			this.FontButton.Name = "FontButton";
			this.FontButton.PropertyName = "Font";
			this.FontButton.TabIndex = 2;
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(200, 72);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ForeColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ForeColorPicker;
			this.label2.Location = new System.Drawing.Point(141, 75);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(59, 15);
			this.label2.Text = "Fore Color";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(200, 96);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
			this.BackColorPicker.TabIndex = 3;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(139, 99);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(352, 128);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 5;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// GrabHandleDisabledColorPicker
			// 
			this.GrabHandleDisabledColorPicker.Location = new System.Drawing.Point(200, 16);
			this.GrabHandleDisabledColorPicker.Name = "GrabHandleDisabledColorPicker";
			this.GrabHandleDisabledColorPicker.PropertyName = "GrabHandleDisabledColor";
			this.GrabHandleDisabledColorPicker.Size = new System.Drawing.Size(136, 21);
			this.GrabHandleDisabledColorPicker.TabIndex = 0;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.GrabHandleDisabledColorPicker;
			this.label3.Location = new System.Drawing.Point(55, 19);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(145, 15);
			this.label3.Text = "Grab Handle Disabled Color";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.Location = new System.Drawing.Point(200, 128);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
			this.RotationComboBox.TabIndex = 4;
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(151, 130);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(240, 162);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(200, 160);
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
			this.focusLabel2.Location = new System.Drawing.Point(96, 162);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(104, 15);
			this.focusLabel2.Text = "Update Frame Rate";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// ObjectCanvasEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.GrabHandleDisabledColorPicker);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.FontButton);
			this.Name = "ObjectCanvasEditorPlugIn";
			this.Size = new System.Drawing.Size(536, 248);
			this.Title = "Object Canvas Editor";
			this.ResumeLayout(false);

		}
		#endregion

		public override void CreateSubPlugIns()
		{
			// The order of these calls fixes the SubPlugIns indices that SetSubPlugInsValue uses
			// (0 Display, 1 Items, 2 Border), so any reordering here must be mirrored there.
			AddSubPlugIn (new ScaleAnnotationEditorPlugIn(), "Display", false);
			AddSubPlugIn (new AnnotationBaseCollectionEditorPlugIn(), "Items", false);
			AddSubPlugIn (new BorderControlEditorPlugIn(), "Border", false);
		}

		/// <summary>
		/// Value must hold an ObjectCanvas: for any other type the as-cast yields null and each
		/// member read throws a NullReferenceException.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			(SubPlugIns[0])	.Value = (Value as ObjectCanvas).Display;
			(SubPlugIns[1])	.Value = (Value as ObjectCanvas).Items;
			(SubPlugIns[2])	.Value = (Value as ObjectCanvas).Border;
		}
	}
}

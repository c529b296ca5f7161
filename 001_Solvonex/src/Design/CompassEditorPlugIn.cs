/*
 * Property-editor panel for the compass. Each editor control is bound to a compass property
 * through its PropertyName, and each FocusLabel names the control it focuses. CreateSubPlugIns
 * registers six child panels. SetSubPlugInsValue then gives each panel the matching sub-object of
 * the edited compass by index, so both methods must list the panels in the same order.
 */
using System.ComponentModel;
using System.Drawing;
using Solvonex.Design.Plugin.Helpers;
using Solvonex.Design.Plugin.EditorControls;
using Solvonex.Types;

namespace Solvonex.Design
	{
	[ToolboxItem(false)]
	[DesignerCategory("Form")]
	public class CompassEditorPlugIn : Solvonex.Design.PlugInStandard
		{
		FontButton FontButton1;
		CheckBox AutoSizeCheckBox;
		FocusLabel label6;
		ComboBox RotationComboBox;
		FocusLabel label2;
		FocusLabel label1;
		ColorPicker ForeColorPicker;
		ColorPicker BackColorPicker;
		ColorPicker FaceColorPicker;
		FocusLabel focusLabel1;
		EditBox NameTextBox;
		FocusLabel focusLabel2;
		FocusLabel focusLabel3;
		/// <summary>
		/// Bound to UpdateFrameRate; focusLabel3, placed to its right, shows the maximum of 50.
		/// </summary>
		EditBox UpdateFrameRateTextBox;
		FocusLabel focusLabel4;
		private System.ComponentModel.Container components = null;

		public CompassEditorPlugIn()
			{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
			}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
			{
			if (disposing)
				{
				if (components != null) 
					{
					components.Dispose();
					}
				}
			base.Dispose(disposing);
			}

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.FontButton1 = new Solvonex.Design.Plugin.EditorControls.FontButton();
			this.AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.FaceColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.focusLabel4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// FontButton1
			// 
			this.FontButton1.Location = new System.Drawing.Point(272, 104);
			this.FontButton1.Name = "FontButton1";
			this.FontButton1.PropertyName = "Font";
			this.FontButton1.TabIndex = 3;
			// 
			// AutoSizeCheckBox
			// 
			this.AutoSizeCheckBox.Location = new System.Drawing.Point(272, 160);
			this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			this.AutoSizeCheckBox.PropertyName = "AutoSize";
			this.AutoSizeCheckBox.TabIndex = 6;
			this.AutoSizeCheckBox.Text = "Auto Size";
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.RotationComboBox;
			this.label6.Location = new System.Drawing.Point(63, 162);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(49, 15);
			this.label6.Text = "Rotation";
			this.label6.UpdateFrameRate = 50;
			this.label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			this.RotationComboBox.Location = new System.Drawing.Point(112, 160);
			this.RotationComboBox.Name = "RotationComboBox";
			this.RotationComboBox.PropertyName = "Rotation";
			this.RotationComboBox.Size = new System.Drawing.Size(144, 21);
			this.RotationComboBox.TabIndex = 5;
			// 
			// ForeColorPicker
			// 
			this.ForeColorPicker.Location = new System.Drawing.Point(112, 104);
			this.ForeColorPicker.Name = "ForeColorPicker";
			this.ForeColorPicker.PropertyName = "ForeColor";
			this.ForeColorPicker.Size = new System.Drawing.Size(144, 21);
			this.ForeColorPicker.TabIndex = 2;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ForeColorPicker;
			this.label2.Location = new System.Drawing.Point(53, 107);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(59, 15);
			this.label2.Text = "Fore Color";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// BackColorPicker
			// 
			this.BackColorPicker.Location = new System.Drawing.Point(112, 128);
			this.BackColorPicker.Name = "BackColorPicker";
			this.BackColorPicker.PropertyName = "BackColor";
			this.BackColorPicker.Size = new System.Drawing.Size(144, 21);
			this.BackColorPicker.TabIndex = 4;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.BackColorPicker;
			this.label1.Location = new System.Drawing.Point(51, 131);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(61, 15);
			this.label1.Text = "Back Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// FaceColorPicker
			// 
			this.FaceColorPicker.Location = new System.Drawing.Point(112, 64);
			this.FaceColorPicker.Name = "FaceColorPicker";
			this.FaceColorPicker.PropertyName = "FaceColor";
			this.FaceColorPicker.Size = new System.Drawing.Size(144, 21);
			this.FaceColorPicker.TabIndex = 1;
			// 
			// focusLabel1
			// 
			this.focusLabel1.LoadingBegin();
			this.focusLabel1.FocusControl = this.FaceColorPicker;
			this.focusLabel1.Location = new System.Drawing.Point(51, 67);
			this.focusLabel1.Name = "focusLabel1";
			this.focusLabel1.Size = new System.Drawing.Size(61, 15);
			this.focusLabel1.Text = "Face Color";
			this.focusLabel1.UpdateFrameRate = 50;
			this.focusLabel1.LoadingEnd();
			// 
			// NameTextBox
			// 
			this.NameTextBox.LoadingBegin();
			this.NameTextBox.Location = new System.Drawing.Point(112, 16);
			this.NameTextBox.Name = "NameTextBox";
			this.NameTextBox.PropertyName = "Value";
			this.NameTextBox.Size = new System.Drawing.Size(144, 20);
			this.NameTextBox.TabIndex = 0;
			this.NameTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			this.focusLabel2.LoadingBegin();
			this.focusLabel2.FocusControl = this.NameTextBox;
			this.focusLabel2.Location = new System.Drawing.Point(76, 18);
			this.focusLabel2.Name = "focusLabel2";
			this.focusLabel2.Size = new System.Drawing.Size(36, 15);
			this.focusLabel2.Text = "Value";
			this.focusLabel2.UpdateFrameRate = 50;
			this.focusLabel2.LoadingEnd();
			// 
			// focusLabel3
			// 
			this.focusLabel3.LoadingBegin();
			this.focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
			this.focusLabel3.Location = new System.Drawing.Point(152, 194);
			this.focusLabel3.Name = "focusLabel3";
			this.focusLabel3.Size = new System.Drawing.Size(60, 15);
			this.focusLabel3.Text = "(Max = 50)";
			this.focusLabel3.UpdateFrameRate = 50;
			this.focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			this.UpdateFrameRateTextBox.LoadingBegin();
			this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(112, 192);
			this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
			this.UpdateFrameRateTextBox.TabIndex = 7;
			this.UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel4
			// 
			this.focusLabel4.LoadingBegin();
			this.focusLabel4.FocusControl = this.UpdateFrameRateTextBox;
			this.focusLabel4.Location = new System.Drawing.Point(8, 194);
			this.focusLabel4.Name = "focusLabel4";
			this.focusLabel4.Size = new System.Drawing.Size(104, 15);
			this.focusLabel4.Text = "Update Frame Rate";
			this.focusLabel4.UpdateFrameRate = 50;
			this.focusLabel4.LoadingEnd();
			// 
			// CompassEditorPlugIn
			// 
			this.Controls.Add(this.focusLabel3);
			this.Controls.Add(this.UpdateFrameRateTextBox);
			this.Controls.Add(this.focusLabel4);
			this.Controls.Add(this.NameTextBox);
			this.Controls.Add(this.focusLabel2);
			this.Controls.Add(this.FaceColorPicker);
			this.Controls.Add(this.focusLabel1);
			this.Controls.Add(this.ForeColorPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.BackColorPicker);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.RotationComboBox);
			this.Controls.Add(this.AutoSizeCheckBox);
			this.Controls.Add(this.FontButton1);
			this.Controls.Add(this.label6);
			this.Name = "CompassEditorPlugIn";
			this.Size = new System.Drawing.Size(432, 224);
			this.Title = "Compass Editor";
			this.ResumeLayout(false);

		}
		#endregion

		public override void CreateSubPlugIns()
			{
			// The order of these calls fixes the SubPlugIns indexes read in SetSubPlugInsValue: 0
			// Pointers, 1 PositionDisplay, 2 Ticks, 3 ScaleDisplay, 4 Bezel, 5 Border.
			AddSubPlugIn(new PointerCompassCollectionEditorPlugIn(), "Pointers", false);
			AddSubPlugIn(new CompassPositionDisplayEditorPlugIn(), "Position Display", false);
			AddSubPlugIn(new CompassTickCollectionEditorPlugIn(), "Ticks", false);
			AddSubPlugIn(new ScaleDisplayCompassEditorPlugIn(), "Scale Display", false);
			AddSubPlugIn(new BevelThickEditorPlugIn(), "Bezel", false);
			AddSubPlugIn(new BorderControlEditorPlugIn(), "Border", false);
			}

		public override void SetSubPlugInsValue()
			{
			// Each line assumes the edited Value is a Compass; otherwise the as cast yields null
			// and the member access throws NullReferenceException.
			SubPlugIns[0].Value = (this.Value as Solvonex.Instrumentation.Professional.Compass).Pointers;
			SubPlugIns[1].Value = (this.Value as Solvonex.Instrumentation.Professional.Compass).PositionDisplay;
			SubPlugIns[2].Value = (this.Value as Solvonex.Instrumentation.Professional.Compass).Ticks;
			SubPlugIns[3].Value = (this.Value as Solvonex.Instrumentation.Professional.Compass).ScaleDisplay;
			SubPlugIns[4].Value = (this.Value as Solvonex.Instrumentation.Professional.Compass).Bezel;
			SubPlugIns[5].Value = (this.Value as Solvonex.Instrumentation.Professional.Compass).Border;
			}
		}

	}

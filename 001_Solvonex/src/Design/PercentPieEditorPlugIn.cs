/*
 * Provides the property-editor panel for a PercentPie. Each editor control names a property of the
 * edited value through PropertyName, and each label points at its control through FocusControl.
 * CreateSubPlugIns adds sub-editors for the items, legend and border. SetSubPlugInsValue then
 * hands each sub-editor its part of the pie by position, so the two methods must keep the same
 * order. Value is expected to be a PercentPie.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin;
using Solvonex.Instrumentation.Professional;
using Solvonex.Controls;
using Solvonex .Classes;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Design
{
	#region Percent PieEditor
	[DesignerCategory("Form")]
	[ToolboxItemAttribute(false)]
	public class PercentPieEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ComboBox DrawStyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ForeColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FontButton FontButton;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
		/// <summary>
		/// This box has two labels. focusLabel2 sits on its left and names it, and focusLabel3 sits
		/// on its right (FocusControlAlignment.Right) and shows the "(Max = 50)" hint.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
        
		/// <summary>
		/// Required designer variable.
		/// </summary>
        private System.ComponentModel.Container components = null;

		public PercentPieEditorPlugIn()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// The container is disposed only on the disposing path. The finalizer path (disposing
			// false) leaves managed objects alone and goes straight to the base class.
			if( disposing )
			{
				if ( components != null )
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
			AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			ForeColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			DrawStyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			FontButton = new Solvonex.Design.Plugin.EditorControls.FontButton();
			label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			SuspendLayout();
			// 
			// AutoSizeCheckBox
			// 
			AutoSizeCheckBox.Location = new Point( 264, 112 );
			AutoSizeCheckBox.Name = "AutoSizeCheckBox";
			AutoSizeCheckBox.PropertyName = "AutoSize";
			AutoSizeCheckBox.TabIndex = 5;
			AutoSizeCheckBox.Text = "Auto Size";
			// 
			// ForeColorPicker
			// 
			ForeColorPicker.Location = new Point( 112, 56 );
			ForeColorPicker.Name = "ForeColorPicker";
			ForeColorPicker.PropertyName = "ForeColor";
			ForeColorPicker.Size = new Size( 136, 21 );
			ForeColorPicker.TabIndex = 1;
			// 
			// label1
			// 
			label1.LoadingBegin();
			label1.FocusControl = ForeColorPicker;
			label1.Location = new Point( 53, 59 );
			label1.Name = "label1";
			label1.Size = new Size( 59, 15 );
			label1.Text = "Fore Color";
			label1.UpdateFrameRate = 50;
			label1.LoadingEnd();
			// 
			// BackColorPicker
			// 
			BackColorPicker.Location = new Point( 112, 80 );
			BackColorPicker.Name = "BackColorPicker";
			BackColorPicker.PropertyName = "BackColor";
			BackColorPicker.Size = new Size( 136, 21 );
			BackColorPicker.TabIndex = 3;
			// 
			// label3
			// 
			label3.LoadingBegin();
			label3.FocusControl = BackColorPicker;
			label3.Location = new Point( 51, 83 );
			label3.Name = "label3";
			label3.Size = new Size( 61, 15 );
			label3.Text = "Back Color";
			label3.UpdateFrameRate = 50;
			label3.LoadingEnd();
			// 
			// DrawStyleComboBox
			// 
			DrawStyleComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
			DrawStyleComboBox.Location = new Point( 112, 8 );
			DrawStyleComboBox.Name = "DrawStyleComboBox";
			DrawStyleComboBox.PropertyName = "DrawStyle";
			DrawStyleComboBox.Size = new Size( 121, 21 );
			DrawStyleComboBox.TabIndex = 0;
			// 
			// label6
			// 
			label6.LoadingBegin();
			label6.FocusControl = RotationComboBox;
			label6.Location = new Point( 63, 114 );
			label6.Name = "label6";
			label6.Size = new Size( 49, 15 );
			label6.Text = "Rotation";
			label6.UpdateFrameRate = 50;
			label6.LoadingEnd();
			// 
			// RotationComboBox
			// 
			RotationComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
			RotationComboBox.Location = new Point( 112, 112 );
			RotationComboBox.Name = "RotationComboBox";
			RotationComboBox.PropertyName = "Rotation";
			RotationComboBox.Size = new Size( 136, 21 );
			RotationComboBox.TabIndex = 4;
			// 
			// FontButton
			// 
			FontButton.Location = new Point( 264, 56 );
			FontButton.Name = "FontButton";
			FontButton.PropertyName = "Font";
			FontButton.TabIndex = 2;
			// 
			// label2
			// 
			label2.LoadingBegin();
			label2.FocusControl = DrawStyleComboBox;
			label2.Location = new Point( 51, 10 );
			label2.Name = "label2";
			label2.Size = new Size( 61, 15 );
			label2.Text = "Draw Style";
			label2.UpdateFrameRate = 50;
			label2.LoadingEnd();
			// 
			// focusLabel3
			// 
			focusLabel3.LoadingBegin();
			focusLabel3.FocusControl = UpdateFrameRateTextBox;
			focusLabel3.FocusControlAlignment = AlignmentQuadSide.Right;
			focusLabel3.Location = new Point( 152, 146 );
			focusLabel3.Name = "focusLabel3";
			focusLabel3.Size = new Size( 60, 15 );
			focusLabel3.Text = "(Max = 50)";
			focusLabel3.UpdateFrameRate = 50;
			focusLabel3.LoadingEnd();
			// 
			// UpdateFrameRateTextBox
			// 
			UpdateFrameRateTextBox.LoadingBegin();
			UpdateFrameRateTextBox.Location = new Point( 112, 144 );
			UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
			UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
			UpdateFrameRateTextBox.Size = new Size( 40, 20 );
			UpdateFrameRateTextBox.TabIndex = 6;
			UpdateFrameRateTextBox.LoadingEnd();
			// 
			// focusLabel2
			// 
			focusLabel2.LoadingBegin();
			focusLabel2.FocusControl = UpdateFrameRateTextBox;
			focusLabel2.Location = new Point( 8, 146 );
			focusLabel2.Name = "focusLabel2";
			focusLabel2.Size = new Size( 104, 15 );
			focusLabel2.Text = "Update Frame Rate";
			focusLabel2.UpdateFrameRate = 50;
			focusLabel2.LoadingEnd();
			// 
			// PercentPieEditorPlugIn
			// 
			Controls.Add( focusLabel3 );
			Controls.Add( UpdateFrameRateTextBox );
			Controls.Add( focusLabel2 );
			Controls.Add( AutoSizeCheckBox );
			Controls.Add( ForeColorPicker );
			Controls.Add( label1 );
			Controls.Add( BackColorPicker );
			Controls.Add( label3 );
			Controls.Add( DrawStyleComboBox );
			Controls.Add( label6 );
			Controls.Add( RotationComboBox );
			Controls.Add( FontButton );
			Controls.Add( label2 );
			Name = "PercentPieEditorPlugIn";
			Size = new Size( 464, 240 );
			Title = "Percent Pie Editor";
			ResumeLayout( false );
		}
		#endregion

		#region PlugIn

		public override void CreateSubPlugIns()
		{
			// The order of these calls sets the SubPlugIns indexes 0, 1 and 2 that
			// SetSubPlugInsValue reads. Reordering or inserting a sub-editor here needs the same
			// change there.
			AddSubPlugIn( new PercentItemCollectionEditorPlugIn(), "Items", false );
			AddSubPlugIn( new PercentLegendEditorPlugIn(), "Legend", false );
			AddSubPlugIn( new BorderControlEditorPlugIn(), "Border", false);
		}

        public override void SetSubPlugInsValue()
        {
            // If Value is not a PercentPie, the as-cast yields null and these lines throw. Each
            // index must match the order used in CreateSubPlugIns.
            SubPlugIns[0].Value = ( Value as PercentPie ).Items;
            SubPlugIns[1].Value = ( Value as PercentPie ).Legend;
            SubPlugIns[2].Value = ( Value as PercentPie ).Border;
        }
		
		#endregion
	}
	#endregion
}

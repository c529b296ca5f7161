/*
 * Builds a fixed editor page with two colour pickers, one tagged with the PropertyName ColorLever
 * and one with ColorBase, each headed by a FocusLabel whose FocusControl points at its picker. The
 * constructor runs InitializeComponent, which creates the controls, places them with tab order 0
 * then 1, and adds them between SuspendLayout and ResumeLayout so no layout pass runs while the
 * page is half built.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a PointerSwitchLever: the colours of the lever and of the base.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PointerSwitchLeverEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorLeverPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorBasePicker;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PointerSwitchLeverEditorPlugIn()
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
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorLeverPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorBasePicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorLeverPicker;
			this.label1.Location = new System.Drawing.Point(22, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Lever";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorLeverPicker
			// 
			this.ColorLeverPicker.Location = new System.Drawing.Point(56, 16);
			this.ColorLeverPicker.Name = "ColorLeverPicker";
			this.ColorLeverPicker.PropertyName = "ColorLever";
			this.ColorLeverPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorLeverPicker.TabIndex = 0;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorBasePicker;
			this.label2.Location = new System.Drawing.Point(25, 51);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(31, 15);
			this.label2.Text = "Base";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ColorBasePicker
			// 
			this.ColorBasePicker.Location = new System.Drawing.Point(56, 48);
			this.ColorBasePicker.Name = "ColorBasePicker";
			this.ColorBasePicker.PropertyName = "ColorBase";
			this.ColorBasePicker.Size = new System.Drawing.Size(136, 21);
			this.ColorBasePicker.TabIndex = 1;
			// 
			// PointerSwitchLeverEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorLeverPicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorBasePicker);
			this.Name = "PointerSwitchLeverEditorPlugIn";
			this.Size = new System.Drawing.Size(288, 136);
			this.Title = "Pointer Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

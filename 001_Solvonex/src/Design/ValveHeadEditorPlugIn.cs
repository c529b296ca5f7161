/*
 * Builds the editor page for a valve head: two colour pickers bound by PropertyName to ColorActive
 * and ColorInactive, each labelled by a FocusLabel whose FocusControl points at it. The page holds
 * only its controls, and ValveEditorPlugIn adds it as the Head sub page and sets its Value to the
 * Valve's Head.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ValveHead: its colours while the valve is open and closed.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ValveHeadEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorActivePicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorInactivePicker;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ValveHeadEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The check skips components, which InitializeComponent never assigns; base.Dispose
			// runs either way.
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
			this.ColorActivePicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorInactivePicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorActivePicker;
			this.label1.Location = new System.Drawing.Point(18, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(38, 15);
			this.label1.Text = "Active";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorActivePicker
			// 
			this.ColorActivePicker.Location = new System.Drawing.Point(56, 16);
			this.ColorActivePicker.Name = "ColorActivePicker";
			this.ColorActivePicker.PropertyName = "ColorActive";
			this.ColorActivePicker.Size = new System.Drawing.Size(136, 21);
			this.ColorActivePicker.TabIndex = 0;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorInactivePicker;
			this.label2.Location = new System.Drawing.Point(11, 51);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(45, 15);
			this.label2.Text = "Inactive";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ColorInactivePicker
			// 
			this.ColorInactivePicker.Location = new System.Drawing.Point(56, 48);
			this.ColorInactivePicker.Name = "ColorInactivePicker";
			this.ColorInactivePicker.PropertyName = "ColorInactive";
			this.ColorInactivePicker.Size = new System.Drawing.Size(136, 21);
			this.ColorInactivePicker.TabIndex = 1;
			// 
			// ValveHeadEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorActivePicker);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ColorInactivePicker);
			this.Name = "ValveHeadEditorPlugIn";
			this.Size = new System.Drawing.Size(288, 136);
			this.Title = "Valve Head Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

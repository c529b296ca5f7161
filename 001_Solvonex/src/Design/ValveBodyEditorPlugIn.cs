using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ValveBody: its colour, or the head's colour when it follows the head.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ValveBodyEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ColorFollowHeadCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ValveBodyEditorPlugIn()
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
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.ColorFollowHeadCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ColorPicker;
			this.label1.Location = new System.Drawing.Point(22, 19);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Color";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(56, 16);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 0;
			// 
			// ColorFollowHeadCheckBox
			// 
			this.ColorFollowHeadCheckBox.Location = new System.Drawing.Point(56, 48);
			this.ColorFollowHeadCheckBox.Name = "ColorFollowHeadCheckBox";
			this.ColorFollowHeadCheckBox.PropertyName = "ColorFollowHead";
			this.ColorFollowHeadCheckBox.Size = new System.Drawing.Size(136, 24);
			this.ColorFollowHeadCheckBox.TabIndex = 1;
			this.ColorFollowHeadCheckBox.Text = "Color Follows Head";
			// 
			// ValveBodyEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.ColorFollowHeadCheckBox);
			this.Name = "ValveBodyEditorPlugIn";
			this.Size = new System.Drawing.Size(288, 136);
			this.Title = "Valve Body Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

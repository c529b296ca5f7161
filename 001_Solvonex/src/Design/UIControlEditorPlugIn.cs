using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a UIControl.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class UIControlEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The check boxes bind by PropertyName to KeyboardEnabled, MouseWheelEnabled and
		/// FocusRectangleShow.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.CheckBox KeyboardEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox MouseWheelEnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox FocusRectangleShowCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public UIControlEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if(disposing && components != null)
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
			this.KeyboardEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.MouseWheelEnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.FocusRectangleShowCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// KeyboardEnabledCheckBox
			// 
			this.KeyboardEnabledCheckBox.Location = new System.Drawing.Point(16, 8);
			this.KeyboardEnabledCheckBox.Name = "KeyboardEnabledCheckBox";
			this.KeyboardEnabledCheckBox.PropertyName = "KeyboardEnabled";
			this.KeyboardEnabledCheckBox.Size = new System.Drawing.Size(120, 24);
			this.KeyboardEnabledCheckBox.TabIndex = 0;
			this.KeyboardEnabledCheckBox.Text = "Keyboard Enabled";
			// 
			// MouseWheelEnabledCheckBox
			// 
			this.MouseWheelEnabledCheckBox.Location = new System.Drawing.Point(16, 32);
			this.MouseWheelEnabledCheckBox.Name = "MouseWheelEnabledCheckBox";
			this.MouseWheelEnabledCheckBox.PropertyName = "MouseWheelEnabled";
			this.MouseWheelEnabledCheckBox.Size = new System.Drawing.Size(144, 24);
			this.MouseWheelEnabledCheckBox.TabIndex = 1;
			this.MouseWheelEnabledCheckBox.Text = "Mouse Wheel Enabled";
			// 
			// FocusRectangleShowCheckBox
			// 
			this.FocusRectangleShowCheckBox.Location = new System.Drawing.Point(16, 56);
			this.FocusRectangleShowCheckBox.Name = "FocusRectangleShowCheckBox";
			this.FocusRectangleShowCheckBox.PropertyName = "FocusRectangleShow";
			this.FocusRectangleShowCheckBox.Size = new System.Drawing.Size(144, 24);
			this.FocusRectangleShowCheckBox.TabIndex = 2;
			this.FocusRectangleShowCheckBox.Text = "Focus Rectangle Show";
			// 
			// UIControlEditorPlugIn
			// 
			this.Controls.Add(this.KeyboardEnabledCheckBox);
			this.Controls.Add(this.MouseWheelEnabledCheckBox);
			this.Controls.Add(this.FocusRectangleShowCheckBox);
			this.Name = "UIControlEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "UI Control Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ValueDouble: its AsDouble.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ValueDoubleEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox ValueTextBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ValueDoubleEditorPlugIn()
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
			this.ValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.ValueTextBox;
			this.label1.Location = new System.Drawing.Point(44, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(36, 15);
			this.label1.Text = "Value";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// ValueTextBox
			// 
			this.ValueTextBox.LoadingBegin();
			this.ValueTextBox.Location = new System.Drawing.Point(80, 16);
			this.ValueTextBox.Name = "ValueTextBox";
			this.ValueTextBox.PropertyName = "AsDouble";
			this.ValueTextBox.Size = new System.Drawing.Size(136, 20);
			this.ValueTextBox.TabIndex = 0;
			this.ValueTextBox.LoadingEnd();
			// 
			// ValueDoubleEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ValueTextBox);
			this.Name = "ValueDoubleEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Value Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

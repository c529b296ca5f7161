using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ValueBoolean: its AsBoolean.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ValueBooleanEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.CheckBox ValueCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ValueBooleanEditorPlugIn()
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
			this.ValueCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// ValueCheckBox
			// 
			this.ValueCheckBox.Location = new System.Drawing.Point(80, 16);
			this.ValueCheckBox.Name = "ValueCheckBox";
			this.ValueCheckBox.PropertyName = "AsBoolean";
			this.ValueCheckBox.TabIndex = 0;
			this.ValueCheckBox.Text = "Value";
			// 
			// ValueBooleanEditorPlugIn
			// 
			this.Controls.Add(this.ValueCheckBox);
			this.Name = "ValueBooleanEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Value Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

/*
 * Lays out the editor panel for TankBody: a Visible check box and a Color picker whose
 * PropertyName values match TankBody's two public properties, with a FocusLabel tied to the
 * picker. TankBody.GetPlugIn returns a new instance of this class, and it adds no sub editors.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Summary description for TankBodyEditorPlugIn.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
    public class TankBodyEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		/// <summary>
		/// The picker's PropertyName "Color" must stay equal to the property name on TankBody for
		/// the binding to find it.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public TankBodyEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The components container is never assigned in InitializeComponent, so the null check
			// is what keeps this from throwing.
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
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(40, 48);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.TabIndex = 1;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorPicker;
			this.label4.Location = new System.Drawing.Point(6, 51);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(34, 15);
			this.label4.Text = "Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(40, 8);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(64, 24);
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// TankBodyEditorPlugIn
			// 
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.ColorPicker);
			this.Name = "TankBodyEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Body Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

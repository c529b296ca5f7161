/*
 * Design-time editor panel for a MotorFan, holding one color picker tied by its PropertyName to
 * BezelColor. A focus label beside the picker has the picker as its FocusControl. The constructor
 * builds both controls through InitializeComponent, and Dispose frees the optional component
 * container before base disposal.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Design;
using System.ComponentModel.Design;
using Solvonex.Design;
using Solvonex.Types;
using Solvonex.Events;
using System.Drawing.Drawing2D;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	///   Contains all of the plugins controls relating to the designer of the MotorFan class.
	/// </summary>
	// DESIGNER CATEGORY
	[
	DesignerCategory("Form"),
	ToolboxItem(false)
	]
	// CLASS
	public class MotorFanEditorPlugIn : PlugInStandard
	{
		// * CONTROLS
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// Setting this picker to Empty makes the fan follow the host control's back color.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		// * COMPONENT DESIGNER
		private System.ComponentModel.Container components = null;

		// CSTOR/DSTOR
		// * Constructor
		public MotorFanEditorPlugIn()
		{
			InitializeComponent();
		} // MotorFanEditorPlugIn
		// *
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			} // if disposing
			base.Dispose(disposing);
		} // Dispose
		// * Component Designer generated code
		private void InitializeComponent()
		{
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(80, 8);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "BezelColor";
			this.ColorPicker.TabIndex = 0;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorPicker;
			this.label4.Location = new System.Drawing.Point(16, 11);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(64, 15);
			this.label4.Text = "Bezel Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// MotorFanEditorPlugIn
			// 
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label4);
			this.Name = "MotorFanEditorPlugIn";
			this.Size = new System.Drawing.Size(328, 88);
			this.Title = "Fan Editor";
			this.ResumeLayout(false);
		} // InitializeComponent
	} // MotorFanEditorPlugIn
} // Solvonex.Design

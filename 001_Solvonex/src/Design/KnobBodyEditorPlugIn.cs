/*
 * Editor page for a knob body, built entirely in InitializeComponent: four inputs, each tied by
 * its PropertyName to one property of the edited object (Style, Radius, EdgeWidth, Color), with a
 * FocusLabel beside each that points at its input. The EditorWindow sets the page's Value and
 * reloads its bindings each time the page is shown.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a KnobBody: its style, radius, rim width and colour.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class KnobBodyEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// A drop-down list, so a style can only be picked from the list, not typed.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		/// <summary>
		/// Both numeric boxes on this page allow values up to 1000.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown RadiusNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown EdgeWidthNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public KnobBodyEditorPlugIn()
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
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.RadiusNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.EdgeWidthNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(80, 8);
			this.StyleComboBox.MaxDropDownItems = 20;
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.StyleComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(42, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(38, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// RadiusNumericUpDown
			// 
			this.RadiusNumericUpDown.Location = new System.Drawing.Point(80, 40);
			this.RadiusNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.RadiusNumericUpDown.Name = "RadiusNumericUpDown";
			this.RadiusNumericUpDown.PropertyName = "Radius";
			this.RadiusNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.RadiusNumericUpDown.TabIndex = 1;
			this.RadiusNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.RadiusNumericUpDown;
			this.label2.Location = new System.Drawing.Point(36, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(44, 15);
			this.label2.Text = "Radius";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// EdgeWidthNumericUpDown
			// 
			this.EdgeWidthNumericUpDown.Location = new System.Drawing.Point(80, 72);
			this.EdgeWidthNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.EdgeWidthNumericUpDown.Name = "EdgeWidthNumericUpDown";
			this.EdgeWidthNumericUpDown.PropertyName = "EdgeWidth";
			this.EdgeWidthNumericUpDown.Size = new System.Drawing.Size(48, 20);
			this.EdgeWidthNumericUpDown.TabIndex = 2;
			this.EdgeWidthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.EdgeWidthNumericUpDown;
			this.label3.Location = new System.Drawing.Point(12, 74);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(68, 15);
			this.label3.Text = "Edge Width";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(80, 104);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 3;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorPicker;
			this.label4.Location = new System.Drawing.Point(42, 106);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(38, 15);
			this.label4.Text = "Color";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// KnobBodyEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.RadiusNumericUpDown);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.EdgeWidthNumericUpDown);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.ColorPicker);
			this.Name = "KnobBodyEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Body Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

/*
 * Builds a designer editor page with a drop-down and a colour picker, captioned by two FocusLabels
 * whose FocusControl points at them. The constructor runs InitializeComponent, which adds the
 * controls between SuspendLayout and ResumeLayout(false) and gives them TabIndex 0 and 1.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for the strip behind a sliding scale: Style and Color.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class SlidingScaleBackgroundEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// StyleComboBox is set to DropDownList, so only an item from its list can be picked and no
		/// text can be typed.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public SlidingScaleBackgroundEditorPlugIn()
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
			// The container is released only on a disposing call, and the base Dispose always
			// runs.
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
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(80, 16);
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(136, 21);
			this.StyleComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(43, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(37, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(80, 48);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ColorPicker;
			this.label2.Location = new System.Drawing.Point(43, 51);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(37, 15);
			this.label2.Text = "Color";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// SlidingScaleBackgroundEditorPlugIn
			// 
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ColorPicker);
			this.Controls.Add(this.label2);
			this.Name = "SlidingScaleBackgroundEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Scale Background Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

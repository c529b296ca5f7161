using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for an AnnotationImage: its place, image and whether it moves and takes the
	/// mouse.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class AnnotationImageEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox XTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.EditBox YTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown ImageIndexNumericUpDown;
		private Solvonex.Design.Plugin.EditorControls.CheckBox LargeImageCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox MovableCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox EnabledCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public AnnotationImageEditorPlugIn()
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
			this.XTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.YTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ImageIndexNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.LargeImageCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.MovableCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.EnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.XTextBox;
			this.label1.Location = new System.Drawing.Point(118, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(10, 15);
			this.label1.Text = "X";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// XTextBox
			// 
			this.XTextBox.LoadingBegin();
			this.XTextBox.Location = new System.Drawing.Point(128, 16);
			this.XTextBox.Name = "XTextBox";
			this.XTextBox.PropertyName = "X";
			this.XTextBox.Size = new System.Drawing.Size(96, 20);
			this.XTextBox.TabIndex = 0;
			this.XTextBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.YTextBox;
			this.label2.Location = new System.Drawing.Point(118, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(10, 15);
			this.label2.Text = "Y";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// YTextBox
			// 
			this.YTextBox.LoadingBegin();
			this.YTextBox.Location = new System.Drawing.Point(128, 48);
			this.YTextBox.Name = "YTextBox";
			this.YTextBox.PropertyName = "Y";
			this.YTextBox.Size = new System.Drawing.Size(96, 20);
			this.YTextBox.TabIndex = 1;
			this.YTextBox.LoadingEnd();
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.ImageIndexNumericUpDown;
			this.label3.Location = new System.Drawing.Point(58, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(70, 15);
			this.label3.Text = "Image Index";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// ImageIndexNumericUpDown
			// 
			this.ImageIndexNumericUpDown.Location = new System.Drawing.Point(128, 80);
			this.ImageIndexNumericUpDown.Maximum = new decimal(new int[] {
			1000,
			0,
			0,
			0});
			this.ImageIndexNumericUpDown.Name = "ImageIndexNumericUpDown";
			this.ImageIndexNumericUpDown.PropertyName = "ImageIndex";
			this.ImageIndexNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.ImageIndexNumericUpDown.TabIndex = 2;
			this.ImageIndexNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// LargeImageCheckBox
			// 
			this.LargeImageCheckBox.Location = new System.Drawing.Point(128, 112);
			this.LargeImageCheckBox.Name = "LargeImageCheckBox";
			this.LargeImageCheckBox.PropertyName = "LargeImage";
			this.LargeImageCheckBox.Size = new System.Drawing.Size(90, 24);
			this.LargeImageCheckBox.TabIndex = 3;
			this.LargeImageCheckBox.Text = "Large Image";
			// 
			// MovableCheckBox
			// 
			this.MovableCheckBox.Location = new System.Drawing.Point(128, 144);
			this.MovableCheckBox.Name = "MovableCheckBox";
			this.MovableCheckBox.PropertyName = "Movable";
			this.MovableCheckBox.Size = new System.Drawing.Size(66, 24);
			this.MovableCheckBox.TabIndex = 4;
			this.MovableCheckBox.Text = "Movable";
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(128, 176);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.Size = new System.Drawing.Size(66, 24);
			this.VisibleCheckBox.TabIndex = 5;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// EnabledCheckBox
			// 
			this.EnabledCheckBox.Location = new System.Drawing.Point(128, 208);
			this.EnabledCheckBox.Name = "EnabledCheckBox";
			this.EnabledCheckBox.PropertyName = "Enabled";
			this.EnabledCheckBox.Size = new System.Drawing.Size(66, 24);
			this.EnabledCheckBox.TabIndex = 6;
			this.EnabledCheckBox.Text = "Enabled";
			// 
			// AnnotationImageEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.XTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.YTextBox);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.ImageIndexNumericUpDown);
			this.Controls.Add(this.LargeImageCheckBox);
			this.Controls.Add(this.MovableCheckBox);
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.EnabledCheckBox);
			this.Name = "AnnotationImageEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 248);
			this.Title = "Image Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a PercentItem: Title, Value and Color.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PercentItemEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox TitleTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.EditBox ValueTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorPicker;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public PercentItemEditorPlugIn()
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
			this.TitleTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ValueTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.TitleTextBox;
			this.label1.Location = new System.Drawing.Point(94, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(34, 15);
			this.label1.Text = "Title";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// TitleTextBox
			// 
			this.TitleTextBox.LoadingBegin();
			this.TitleTextBox.Location = new System.Drawing.Point(128, 16);
			this.TitleTextBox.Name = "TitleTextBox";
			this.TitleTextBox.PropertyName = "Title";
			this.TitleTextBox.Size = new System.Drawing.Size(96, 20);
			this.TitleTextBox.TabIndex = 0;
			this.TitleTextBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.ValueTextBox;
			this.label2.Location = new System.Drawing.Point(94, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(34, 15);
			this.label2.Text = "Value";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// ValueTextBox
			// 
			this.ValueTextBox.LoadingBegin();
			this.ValueTextBox.Location = new System.Drawing.Point(128, 48);
			this.ValueTextBox.Name = "ValueTextBox";
			this.ValueTextBox.PropertyName = "Value";
			this.ValueTextBox.Size = new System.Drawing.Size(96, 20);
			this.ValueTextBox.TabIndex = 1;
			this.ValueTextBox.LoadingEnd();
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.ColorPicker;
			this.label3.Location = new System.Drawing.Point(94, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(34, 15);
			this.label3.Text = "Color";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// ColorPicker
			// 
			this.ColorPicker.Location = new System.Drawing.Point(128, 80);
			this.ColorPicker.Name = "ColorPicker";
			this.ColorPicker.PropertyName = "Color";
			this.ColorPicker.Size = new System.Drawing.Size(136, 21);
			this.ColorPicker.TabIndex = 2;
			// 
			// PercentItemEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.TitleTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ValueTextBox);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.ColorPicker);
			this.Name = "PercentItemEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Item Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

/*
 * Builds a designer editor page with two labelled edit boxes and a check box, each naming the
 * property it edits in PropertyName. The constructor runs InitializeComponent, which creates and
 * places every control, so the fields are null until construction finishes.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ScaleRangeLinear: Min, Span and Reverse.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleRangeLinearEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// Each FocusLabel is linked through FocusControl to the edit box beside it: label1 to
		/// MinTextBox and label2 to SpanTextBox.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox MinTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.EditBox SpanTextBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ReverseCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleRangeLinearEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The container is released only on a disposing call. The base Dispose runs either
			// way, which lets Control release the children added to Controls.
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
			this.MinTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpanTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.ReverseCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.MinTextBox;
			this.label1.Location = new System.Drawing.Point(56, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(24, 15);
			this.label1.Text = "Min";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// MinTextBox
			// 
			this.MinTextBox.LoadingBegin();
			this.MinTextBox.Location = new System.Drawing.Point(80, 16);
			this.MinTextBox.Name = "MinTextBox";
			this.MinTextBox.PropertyName = "Min";
			this.MinTextBox.Size = new System.Drawing.Size(96, 20);
			this.MinTextBox.TabIndex = 0;
			this.MinTextBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.SpanTextBox;
			this.label2.Location = new System.Drawing.Point(48, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(32, 15);
			this.label2.Text = "Span";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// SpanTextBox
			// 
			this.SpanTextBox.LoadingBegin();
			this.SpanTextBox.Location = new System.Drawing.Point(80, 48);
			this.SpanTextBox.Name = "SpanTextBox";
			this.SpanTextBox.PropertyName = "Span";
			this.SpanTextBox.Size = new System.Drawing.Size(96, 20);
			this.SpanTextBox.TabIndex = 1;
			this.SpanTextBox.LoadingEnd();
			// 
			// ReverseCheckBox
			// 
			this.ReverseCheckBox.Location = new System.Drawing.Point(80, 80);
			this.ReverseCheckBox.Name = "ReverseCheckBox";
			this.ReverseCheckBox.PropertyName = "Reverse";
			this.ReverseCheckBox.Size = new System.Drawing.Size(72, 24);
			this.ReverseCheckBox.TabIndex = 2;
			this.ReverseCheckBox.Text = "Reverse";
			// 
			// ScaleRangeLinearEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MinTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.SpanTextBox);
			this.Controls.Add(this.ReverseCheckBox);
			this.Name = "ScaleRangeLinearEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Scale Range Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ScaleAnnotation: OriginX, OriginY, SpanX and SpanY.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleAnnotationEditorPlugIn : PlugInStandard
	{
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox OriginXTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.EditBox OriginYTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.EditBox SpanXTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.EditBox SpanYTextBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleAnnotationEditorPlugIn()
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
			this.OriginXTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.OriginYTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpanXTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpanYTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.OriginXTextBox;
			this.label1.Location = new System.Drawing.Point(76, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(52, 15);
			this.label1.Text = "Origin X";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// OriginXTextBox
			// 
			this.OriginXTextBox.LoadingBegin();
			this.OriginXTextBox.Location = new System.Drawing.Point(128, 16);
			this.OriginXTextBox.Name = "OriginXTextBox";
			this.OriginXTextBox.PropertyName = "OriginX";
			this.OriginXTextBox.Size = new System.Drawing.Size(96, 20);
			this.OriginXTextBox.TabIndex = 0;
			this.OriginXTextBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.OriginYTextBox;
			this.label2.Location = new System.Drawing.Point(76, 50);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(52, 15);
			this.label2.Text = "Origin Y";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// OriginYTextBox
			// 
			this.OriginYTextBox.LoadingBegin();
			this.OriginYTextBox.Location = new System.Drawing.Point(128, 48);
			this.OriginYTextBox.Name = "OriginYTextBox";
			this.OriginYTextBox.PropertyName = "OriginY";
			this.OriginYTextBox.Size = new System.Drawing.Size(96, 20);
			this.OriginYTextBox.TabIndex = 1;
			this.OriginYTextBox.LoadingEnd();
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.SpanXTextBox;
			this.label3.Location = new System.Drawing.Point(88, 82);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(40, 15);
			this.label3.Text = "Span X";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// SpanXTextBox
			// 
			this.SpanXTextBox.LoadingBegin();
			this.SpanXTextBox.Location = new System.Drawing.Point(128, 80);
			this.SpanXTextBox.Name = "SpanXTextBox";
			this.SpanXTextBox.PropertyName = "SpanX";
			this.SpanXTextBox.Size = new System.Drawing.Size(96, 20);
			this.SpanXTextBox.TabIndex = 2;
			this.SpanXTextBox.LoadingEnd();
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.SpanYTextBox;
			this.label4.Location = new System.Drawing.Point(88, 114);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(40, 15);
			this.label4.Text = "Span Y";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// SpanYTextBox
			// 
			this.SpanYTextBox.LoadingBegin();
			this.SpanYTextBox.Location = new System.Drawing.Point(128, 112);
			this.SpanYTextBox.Name = "SpanYTextBox";
			this.SpanYTextBox.PropertyName = "SpanY";
			this.SpanYTextBox.Size = new System.Drawing.Size(96, 20);
			this.SpanYTextBox.TabIndex = 3;
			this.SpanYTextBox.LoadingEnd();
			// 
			// ScaleAnnotationEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.OriginXTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.OriginYTextBox);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.SpanXTextBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.SpanYTextBox);
			this.Name = "ScaleAnnotationEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Display Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

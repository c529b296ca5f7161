/*
 * Lays out a page of four edit boxes and a check box for Min, Span, Reverse, AngleMin and
 * AngleSpan, each named by PropertyName, with FocusLabel captions linked by FocusControl. The
 * value fields sit in a left column at x 80 and the angle fields in a right column at x 296. Tab
 * order runs Min, Span, Reverse, then the two angle boxes.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page for a ScaleRangeAngular: Min, Span and Reverse, and the arc the range lies on.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class ScaleRangeAngularEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// Labels are added to Controls before their boxes on this page, but tab order still
		/// follows TabIndex.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.EditBox MinTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox SpanTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ReverseCheckBox;
		private Solvonex.Design.Plugin.EditorControls.EditBox AngleMinTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.EditBox AngleSpanTextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public ScaleRangeAngularEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// components is never assigned, so only the base call does work here.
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
			this.MinTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SpanTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ReverseCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.AngleMinTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.AngleSpanTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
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
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.MinTextBox;
			this.label1.Location = new System.Drawing.Point(54, 18);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(26, 15);
			this.label1.Text = "Min";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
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
			// ReverseCheckBox
			// 
			this.ReverseCheckBox.Location = new System.Drawing.Point(80, 80);
			this.ReverseCheckBox.Name = "ReverseCheckBox";
			this.ReverseCheckBox.PropertyName = "Reverse";
			this.ReverseCheckBox.Size = new System.Drawing.Size(74, 24);
			this.ReverseCheckBox.TabIndex = 2;
			this.ReverseCheckBox.Text = "Reverse";
			// 
			// AngleMinTextBox
			// 
			this.AngleMinTextBox.LoadingBegin();
			this.AngleMinTextBox.Location = new System.Drawing.Point(296, 16);
			this.AngleMinTextBox.Name = "AngleMinTextBox";
			this.AngleMinTextBox.PropertyName = "AngleMin";
			this.AngleMinTextBox.Size = new System.Drawing.Size(64, 20);
			this.AngleMinTextBox.TabIndex = 3;
			this.AngleMinTextBox.LoadingEnd();
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.AngleMinTextBox;
			this.label3.Location = new System.Drawing.Point(234, 18);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(62, 15);
			this.label3.Text = "Angle Min";
			this.label3.UpdateFrameRate = 50;
			this.label3.LoadingEnd();
			// 
			// AngleSpanTextBox
			// 
			this.AngleSpanTextBox.LoadingBegin();
			this.AngleSpanTextBox.Location = new System.Drawing.Point(296, 48);
			this.AngleSpanTextBox.Name = "AngleSpanTextBox";
			this.AngleSpanTextBox.PropertyName = "AngleSpan";
			this.AngleSpanTextBox.Size = new System.Drawing.Size(64, 20);
			this.AngleSpanTextBox.TabIndex = 4;
			this.AngleSpanTextBox.LoadingEnd();
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.AngleSpanTextBox;
			this.label4.Location = new System.Drawing.Point(228, 50);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(68, 15);
			this.label4.Text = "Angle Span";
			this.label4.UpdateFrameRate = 50;
			this.label4.LoadingEnd();
			// 
			// ScaleRangeAngularEditorPlugIn
			// 
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MinTextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.SpanTextBox);
			this.Controls.Add(this.ReverseCheckBox);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.AngleMinTextBox);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.AngleSpanTextBox);
			this.Name = "ScaleRangeAngularEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Scale Range Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

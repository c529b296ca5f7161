using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a text alignment.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class TextAlignEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to the alignment's Style and Margin.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox MarginEditBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public TextAlignEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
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
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.MarginEditBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(72, 8);
			this.StyleComboBox.MaxDropDownItems = 20;
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(112, 21);
			this.StyleComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.StyleComboBox;
			this.label1.Location = new System.Drawing.Point(40, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(32, 15);
			this.label1.Text = "Style";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// MarginEditBox
			// 
			this.MarginEditBox.LoadingBegin();
			this.MarginEditBox.Location = new System.Drawing.Point(72, 40);
			this.MarginEditBox.Name = "MarginEditBox";
			this.MarginEditBox.PropertyName = "Margin";
			this.MarginEditBox.Size = new System.Drawing.Size(48, 20);
			this.MarginEditBox.TabIndex = 1;
			this.MarginEditBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.MarginEditBox;
			this.label2.Location = new System.Drawing.Point(31, 42);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(41, 15);
			this.label2.Text = "Margin";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// TextAlignEditorPlugIn
			// 
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.MarginEditBox);
			this.Controls.Add(this.label2);
			this.Name = "TextAlignEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Alignment Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

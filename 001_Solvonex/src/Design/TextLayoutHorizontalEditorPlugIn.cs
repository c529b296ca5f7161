/*
 * Lays out the designer page for a TextLayoutHorizontal: a Trimming drop-down and five check boxes
 * in two columns, all bound through PropertyName. The Alignment sub-object is edited on a
 * TextAlignEditorPlugIn child page instead. CreateSubPlugIns adds that page and SetSubPlugInsValue
 * then hands it the Alignment, so the second call relies on the first having run.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a TextLayoutHorizontal; its Alignment is on a sub-page.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class TextLayoutHorizontalEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to TextLayoutHorizontal's Trimming, Flipped, LineLimit,
		/// MeasureTrailingSpaces, NoWrap and NoClip.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.ComboBox TrimmingComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		/// <summary>
		/// Flipped, LineLimit and MeasureTrailingSpaces sit in the left column at x 72, and NoWrap
		/// and NoClip in the right column at x 248, each row 24 pixels below the last.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.CheckBox FlippedCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox LineLimitCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox MeasureTrailingSpacesCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox NoWrapCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox NoClipCheckBox;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public TextLayoutHorizontalEditorPlugIn()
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
			this.TrimmingComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.FlippedCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.LineLimitCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.MeasureTrailingSpacesCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.NoWrapCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.NoClipCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.SuspendLayout();
			// 
			// TrimmingComboBox
			// 
			this.TrimmingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.TrimmingComboBox.Location = new System.Drawing.Point(72, 8);
			this.TrimmingComboBox.MaxDropDownItems = 20;
			this.TrimmingComboBox.Name = "TrimmingComboBox";
			this.TrimmingComboBox.PropertyName = "Trimming";
			this.TrimmingComboBox.Size = new System.Drawing.Size(136, 21);
			this.TrimmingComboBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.TrimmingComboBox;
			this.label1.Location = new System.Drawing.Point(20, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(52, 15);
			this.label1.Text = "Trimming";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// FlippedCheckBox
			// 
			this.FlippedCheckBox.Location = new System.Drawing.Point(72, 40);
			this.FlippedCheckBox.Name = "FlippedCheckBox";
			this.FlippedCheckBox.PropertyName = "Flipped";
			this.FlippedCheckBox.Size = new System.Drawing.Size(104, 24);
			this.FlippedCheckBox.TabIndex = 1;
			this.FlippedCheckBox.Text = "Flipped";
			// 
			// LineLimitCheckBox
			// 
			this.LineLimitCheckBox.Location = new System.Drawing.Point(72, 64);
			this.LineLimitCheckBox.Name = "LineLimitCheckBox";
			this.LineLimitCheckBox.PropertyName = "LineLimit";
			this.LineLimitCheckBox.Size = new System.Drawing.Size(104, 24);
			this.LineLimitCheckBox.TabIndex = 2;
			this.LineLimitCheckBox.Text = "Line Limit";
			// 
			// MeasureTrailingSpacesCheckBox
			// 
			this.MeasureTrailingSpacesCheckBox.Location = new System.Drawing.Point(72, 88);
			this.MeasureTrailingSpacesCheckBox.Name = "MeasureTrailingSpacesCheckBox";
			this.MeasureTrailingSpacesCheckBox.PropertyName = "MeasureTrailingSpaces";
			this.MeasureTrailingSpacesCheckBox.Size = new System.Drawing.Size(168, 24);
			this.MeasureTrailingSpacesCheckBox.TabIndex = 3;
			this.MeasureTrailingSpacesCheckBox.Text = "Measure Trailing Spaces";
			// 
			// NoWrapCheckBox
			// 
			this.NoWrapCheckBox.Location = new System.Drawing.Point(248, 40);
			this.NoWrapCheckBox.Name = "NoWrapCheckBox";
			this.NoWrapCheckBox.PropertyName = "NoWrap";
			this.NoWrapCheckBox.Size = new System.Drawing.Size(104, 24);
			this.NoWrapCheckBox.TabIndex = 4;
			this.NoWrapCheckBox.Text = "No Wrap";
			// 
			// NoClipCheckBox
			// 
			this.NoClipCheckBox.Location = new System.Drawing.Point(248, 64);
			this.NoClipCheckBox.Name = "NoClipCheckBox";
			this.NoClipCheckBox.PropertyName = "NoClip";
			this.NoClipCheckBox.Size = new System.Drawing.Size(104, 24);
			this.NoClipCheckBox.TabIndex = 5;
			this.NoClipCheckBox.Text = "No Clip";
			// 
			// TextLayoutHorizontalEditorPlugIn
			// 
			this.Controls.Add(this.TrimmingComboBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.FlippedCheckBox);
			this.Controls.Add(this.LineLimitCheckBox);
			this.Controls.Add(this.MeasureTrailingSpacesCheckBox);
			this.Controls.Add(this.NoWrapCheckBox);
			this.Controls.Add(this.NoClipCheckBox);
			this.Name = "TextLayoutHorizontalEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Text Layout Editor";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Adds the alignment editor as the only sub-page, so SetSubPlugInsValue can reach it at
		/// index 0.
		/// </summary>
		public override void CreateSubPlugIns()
		{
			AddSubPlugIn(new TextAlignEditorPlugIn(), "Alignment", false);
		}

		/// <summary>
		/// Assumes Value is a TextLayoutHorizontal and that CreateSubPlugIns has already run.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			// For a Value of any other type the as-cast yields null, and reading Alignment then
			// throws NullReferenceException.
			SubPlugIns[0].Value = (Value as Solvonex.Classes.TextLayoutHorizontal).Alignment;
		}
	}
}

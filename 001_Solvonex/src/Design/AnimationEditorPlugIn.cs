/*
 * Builds a designer page with a check box, a numeric box and a drop-down list, each naming the
 * property it edits through PropertyName. The constructor runs InitializeComponent, which creates
 * and places the controls between SuspendLayout and ResumeLayout; the interval box stops at 10000.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of an Animation.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class AnimationEditorPlugIn : PlugInStandard
	{
		/// <summary>
		/// The editors bind by PropertyName to Animation's On, Interval and Direction.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.CheckBox OnCheckBox;
		private Solvonex.Design.Plugin.EditorControls.NumericUpDown IntervalNumericUpDown;
		/// <summary>
		/// Each label captions the editor named by its FocusControl and ends where that editor
		/// starts: label1 at x 26 with width 46 reaches 72.
		/// </summary>
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.ComboBox DirectionComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public AnimationEditorPlugIn()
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
			// base.Dispose runs whether or not there is a components container.
			base.Dispose(disposing);
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support, do not modify the contents of this
		/// method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.OnCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.IntervalNumericUpDown = new Solvonex.Design.Plugin.EditorControls.NumericUpDown();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.DirectionComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.SuspendLayout();
			// 
			// OnCheckBox
			// 
			this.OnCheckBox.Location = new System.Drawing.Point(72, 8);
			this.OnCheckBox.Name = "OnCheckBox";
			this.OnCheckBox.PropertyName = "On";
			this.OnCheckBox.Size = new System.Drawing.Size(64, 24);
			this.OnCheckBox.TabIndex = 0;
			this.OnCheckBox.Text = "On";
			// 
			// IntervalNumericUpDown
			// 
			this.IntervalNumericUpDown.Location = new System.Drawing.Point(72, 40);
			this.IntervalNumericUpDown.Maximum = new decimal(new int[] {
			10000,
			0,
			0,
			0});
			this.IntervalNumericUpDown.Name = "IntervalNumericUpDown";
			this.IntervalNumericUpDown.PropertyName = "Interval";
			this.IntervalNumericUpDown.Size = new System.Drawing.Size(56, 20);
			this.IntervalNumericUpDown.TabIndex = 1;
			this.IntervalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.IntervalNumericUpDown;
			this.label1.Location = new System.Drawing.Point(26, 42);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(46, 15);
			this.label1.Text = "Interval";
			this.label1.UpdateFrameRate = 50;
			this.label1.LoadingEnd();
			// 
			// DirectionComboBox
			// 
			this.DirectionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.DirectionComboBox.Location = new System.Drawing.Point(72, 72);
			this.DirectionComboBox.MaxDropDownItems = 20;
			this.DirectionComboBox.Name = "DirectionComboBox";
			this.DirectionComboBox.PropertyName = "Direction";
			this.DirectionComboBox.Size = new System.Drawing.Size(112, 21);
			this.DirectionComboBox.TabIndex = 2;
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.DirectionComboBox;
			this.label2.Location = new System.Drawing.Point(20, 74);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(52, 15);
			this.label2.Text = "Direction";
			this.label2.UpdateFrameRate = 50;
			this.label2.LoadingEnd();
			// 
			// AnimationEditorPlugIn
			// 
			this.Controls.Add(this.OnCheckBox);
			this.Controls.Add(this.IntervalNumericUpDown);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.DirectionComboBox);
			this.Controls.Add(this.label2);
			this.Name = "AnimationEditorPlugIn";
			this.Size = new System.Drawing.Size(424, 152);
			this.Title = "Animation Editor";
			this.ResumeLayout(false);

		}
		#endregion
	}
}

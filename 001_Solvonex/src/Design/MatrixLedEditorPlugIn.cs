/*
 * Builds the fixed editor page for one MatrixLed. Check boxes edit Visible, Enabled and Value,
 * with Value captioned Active. An edit box edits Text, and drop-down lists edit Style and Style3D.
 * A Color group holds pickers for the active and inactive LED and text colours, plus a check box
 * for ColorInactiveAuto. Each editor names the property it edits through PropertyName, and each
 * FocusLabel points at the editor it captions through FocusControl. The constructor lays the page
 * out once.
 */
namespace Solvonex.Design
{
	/// <summary>
	/// Editor page of one MatrixLed: its state, caption, shape and colours.
	/// </summary>
	[System.ComponentModel.DesignerCategory("Form")]
	[System.ComponentModel.ToolboxItem(false)]
	public class MatrixLedEditorPlugIn : Solvonex.Design.PlugInStandard
	{
		/// <summary>
		/// Holds the colour editors and their labels. Their Location values are relative to this
		/// box, not to the page: the box sits at (8, 152), so a picker at (56, 24) appears at about
		/// (64, 176) on the page.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox1;
		private Solvonex.Design.Plugin.EditorControls.CheckBox VisibleCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox EnabledCheckBox;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ValueCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
		private Solvonex.Design.Plugin.EditorControls.EditBox TextBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label2;
		private Solvonex.Design.Plugin.EditorControls.ComboBox StyleComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label3;
		private Solvonex.Design.Plugin.EditorControls.ComboBox Style3DComboBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label4;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorActiveColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label5;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker ColorInactiveColorPicker;
		private Solvonex.Design.Plugin.EditorControls.CheckBox ColorInactiveAutoCheckBox;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker TextColorActiveColorPicker;
		private Solvonex.Design.Plugin.EditorControls.FocusLabel label7;
		private Solvonex.Design.Plugin.EditorControls.ColorPicker TextColorInactiveColorPicker;
		private System.ComponentModel.Container components = null;

		public MatrixLedEditorPlugIn()
		{
			// Every editor field is created inside this call and is null before it.
			InitializeComponent();
		}

		/// <summary>
		/// Releases the container only when disposing is true, that is from an explicit Dispose
		/// call rather than a finalizer. The base call then runs in both cases.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
					components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.VisibleCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.EnabledCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.ValueCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
			this.label2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.StyleComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.Style3DComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
			this.label4 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorActiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label5 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.ColorInactiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.ColorInactiveAutoCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
			this.label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextColorActiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.label7 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
			this.TextColorInactiveColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
			this.groupBox1.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.label4);
			this.groupBox1.Controls.Add(this.ColorActiveColorPicker);
			this.groupBox1.Controls.Add(this.label5);
			this.groupBox1.Controls.Add(this.ColorInactiveColorPicker);
			this.groupBox1.Controls.Add(this.ColorInactiveAutoCheckBox);
			this.groupBox1.Controls.Add(this.label6);
			this.groupBox1.Controls.Add(this.TextColorActiveColorPicker);
			this.groupBox1.Controls.Add(this.label7);
			this.groupBox1.Controls.Add(this.TextColorInactiveColorPicker);
			this.groupBox1.Location = new System.Drawing.Point(8, 152);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(216, 152);
			this.groupBox1.TabIndex = 6;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Color";
			// 
			// VisibleCheckBox
			// 
			this.VisibleCheckBox.Location = new System.Drawing.Point(64, 4);
			this.VisibleCheckBox.Name = "VisibleCheckBox";
			this.VisibleCheckBox.PropertyName = "Visible";
			this.VisibleCheckBox.TabIndex = 0;
			this.VisibleCheckBox.Text = "Visible";
			// 
			// EnabledCheckBox
			// 
			this.EnabledCheckBox.Location = new System.Drawing.Point(64, 24);
			this.EnabledCheckBox.Name = "EnabledCheckBox";
			this.EnabledCheckBox.PropertyName = "Enabled";
			this.EnabledCheckBox.TabIndex = 1;
			this.EnabledCheckBox.Text = "Enabled";
			// 
			// ValueCheckBox
			// 
			this.ValueCheckBox.Location = new System.Drawing.Point(64, 44);
			this.ValueCheckBox.Name = "ValueCheckBox";
			this.ValueCheckBox.PropertyName = "Value";
			this.ValueCheckBox.TabIndex = 2;
			this.ValueCheckBox.Text = "Active";
			// 
			// label1
			// 
			this.label1.LoadingBegin();
			this.label1.FocusControl = this.TextBox;
			this.label1.Location = new System.Drawing.Point(35, 78);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(29, 15);
			this.label1.Text = "Text";
			this.label1.UpdateFrameRate = 50D;
			this.label1.LoadingEnd();
			// 
			// TextBox
			// 
			this.TextBox.LoadingBegin();
			this.TextBox.Location = new System.Drawing.Point(64, 76);
			this.TextBox.Name = "TextBox";
			this.TextBox.PropertyName = "Text";
			this.TextBox.Size = new System.Drawing.Size(120, 20);
			this.TextBox.TabIndex = 3;
			this.TextBox.LoadingEnd();
			// 
			// label2
			// 
			this.label2.LoadingBegin();
			this.label2.FocusControl = this.StyleComboBox;
			this.label2.Location = new System.Drawing.Point(32, 102);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(32, 15);
			this.label2.Text = "Style";
			this.label2.UpdateFrameRate = 50D;
			this.label2.LoadingEnd();
			// 
			// StyleComboBox
			// 
			this.StyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.StyleComboBox.Location = new System.Drawing.Point(64, 100);
			this.StyleComboBox.Name = "StyleComboBox";
			this.StyleComboBox.PropertyName = "Style";
			this.StyleComboBox.Size = new System.Drawing.Size(121, 21);
			this.StyleComboBox.TabIndex = 4;
			// 
			// label3
			// 
			this.label3.LoadingBegin();
			this.label3.FocusControl = this.Style3DComboBox;
			this.label3.Location = new System.Drawing.Point(11, 126);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(53, 15);
			this.label3.Text = "Style 3D";
			this.label3.UpdateFrameRate = 50D;
			this.label3.LoadingEnd();
			// 
			// Style3DComboBox
			// 
			this.Style3DComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.Style3DComboBox.Location = new System.Drawing.Point(64, 124);
			this.Style3DComboBox.Name = "Style3DComboBox";
			this.Style3DComboBox.PropertyName = "Style3D";
			this.Style3DComboBox.Size = new System.Drawing.Size(121, 21);
			this.Style3DComboBox.TabIndex = 5;
			// 
			// label4
			// 
			this.label4.LoadingBegin();
			this.label4.FocusControl = this.ColorActiveColorPicker;
			this.label4.Location = new System.Drawing.Point(18, 27);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(38, 15);
			this.label4.Text = "Active";
			this.label4.UpdateFrameRate = 50D;
			this.label4.LoadingEnd();
			// 
			// ColorActiveColorPicker
			// 
			this.ColorActiveColorPicker.Location = new System.Drawing.Point(56, 24);
			this.ColorActiveColorPicker.Name = "ColorActiveColorPicker";
			this.ColorActiveColorPicker.PropertyName = "ColorActive";
			this.ColorActiveColorPicker.Size = new System.Drawing.Size(144, 21);
			this.ColorActiveColorPicker.TabIndex = 0;
			// 
			// label5
			// 
			this.label5.LoadingBegin();
			this.label5.FocusControl = this.ColorInactiveColorPicker;
			this.label5.Location = new System.Drawing.Point(11, 51);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(45, 15);
			this.label5.Text = "Inactive";
			this.label5.UpdateFrameRate = 50D;
			this.label5.LoadingEnd();
			// 
			// ColorInactiveColorPicker
			// 
			this.ColorInactiveColorPicker.Location = new System.Drawing.Point(56, 48);
			this.ColorInactiveColorPicker.Name = "ColorInactiveColorPicker";
			this.ColorInactiveColorPicker.PropertyName = "ColorInactive";
			this.ColorInactiveColorPicker.Size = new System.Drawing.Size(144, 21);
			this.ColorInactiveColorPicker.TabIndex = 1;
			// 
			// ColorInactiveAutoCheckBox
			// 
			this.ColorInactiveAutoCheckBox.Location = new System.Drawing.Point(56, 72);
			this.ColorInactiveAutoCheckBox.Name = "ColorInactiveAutoCheckBox";
			this.ColorInactiveAutoCheckBox.PropertyName = "ColorInactiveAuto";
			this.ColorInactiveAutoCheckBox.TabIndex = 2;
			this.ColorInactiveAutoCheckBox.Text = "Inactive Auto";
			// 
			// label6
			// 
			this.label6.LoadingBegin();
			this.label6.FocusControl = this.TextColorActiveColorPicker;
			this.label6.Location = new System.Drawing.Point(3, 99);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(53, 15);
			this.label6.Text = "Text Act.";
			this.label6.UpdateFrameRate = 50D;
			this.label6.LoadingEnd();
			// 
			// TextColorActiveColorPicker
			// 
			this.TextColorActiveColorPicker.Location = new System.Drawing.Point(56, 96);
			this.TextColorActiveColorPicker.Name = "TextColorActiveColorPicker";
			this.TextColorActiveColorPicker.PropertyName = "TextColorActive";
			this.TextColorActiveColorPicker.Size = new System.Drawing.Size(144, 21);
			this.TextColorActiveColorPicker.TabIndex = 3;
			// 
			// label7
			// 
			this.label7.LoadingBegin();
			this.label7.FocusControl = this.TextColorInactiveColorPicker;
			this.label7.Location = new System.Drawing.Point(0, 123);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(56, 15);
			this.label7.Text = "Text Inact.";
			this.label7.UpdateFrameRate = 50D;
			this.label7.LoadingEnd();
			// 
			// TextColorInactiveColorPicker
			// 
			this.TextColorInactiveColorPicker.Location = new System.Drawing.Point(56, 120);
			this.TextColorInactiveColorPicker.Name = "TextColorInactiveColorPicker";
			this.TextColorInactiveColorPicker.PropertyName = "TextColorInactive";
			this.TextColorInactiveColorPicker.Size = new System.Drawing.Size(144, 21);
			this.TextColorInactiveColorPicker.TabIndex = 4;
			// 
			// MatrixLedEditorPlugIn
			// 
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.VisibleCheckBox);
			this.Controls.Add(this.EnabledCheckBox);
			this.Controls.Add(this.ValueCheckBox);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.TextBox);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.StyleComboBox);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.Style3DComboBox);
			this.Name = "MatrixLedEditorPlugIn";
			this.Size = new System.Drawing.Size(248, 312);
			this.Title = "Matrix Led Editor";
			this.groupBox1.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
	}
}

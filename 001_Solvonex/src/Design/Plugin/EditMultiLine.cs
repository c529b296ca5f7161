using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A text box bound by PropertyName to a string property that may hold several lines. The
	/// box edits the text like an EditBox; the "..." button beside it opens a window to edit all
	/// the lines, in EditFont.
	/// </summary>
	[ToolboxItem(false)]
	public class EditMultiLine : UserControl
	{
		#region Fields
		private EditBox m_EditBox;
		private Button m_Button;
		private Font m_EditFont;
		#endregion

		#region Constructor
		public EditMultiLine()
		{
			m_EditBox = new EditBox();
			m_Button = new Button();
			m_Button.Dock = DockStyle.Right;
			m_Button.Width = 24;
			m_Button.Text = "...";
			m_Button.Click += new EventHandler(ButtonClick);
			m_EditBox.Dock = DockStyle.Fill;
			m_EditBox.EnabledChanged += new EventHandler(EditBoxEnabledChanged);
			Controls.Add(m_EditBox);
			Controls.Add(m_Button);
		}
		#endregion

		#region Properties
		/// <summary>
		/// The name of the bound property of the page's Value.
		/// </summary>
		[DefaultValue("")]
		public string PropertyName
		{
			get { return m_EditBox.PropertyName; }
			set { m_EditBox.PropertyName = value; }
		}

		/// <summary>
		/// The font of the multi-line window; null for the default font.
		/// </summary>
		[DefaultValue(null)]
		public Font EditFont
		{
			get { return m_EditFont; }
			set { m_EditFont = value; }
		}

		protected override Size DefaultSize
		{
			get { return new Size(142, 20); }
		}
		#endregion

		#region Editing
		private void EditBoxEnabledChanged(object sender, EventArgs e)
		{
			m_Button.Enabled = m_EditBox.Enabled;
		}

		private void ButtonClick(object sender, EventArgs e)
		{
			using (Form form = new Form())
			{
				TextBox text = new TextBox();
				text.Multiline = true;
				text.AcceptsReturn = true;
				text.WordWrap = false;
				text.ScrollBars = ScrollBars.Both;
				text.Dock = DockStyle.Fill;
				if (m_EditFont != null) text.Font = m_EditFont;
				text.Text = m_EditBox.Text;

				System.Windows.Forms.Panel buttons = new System.Windows.Forms.Panel();
				buttons.Dock = DockStyle.Bottom;
				buttons.Height = 36;
				Button ok = new Button();
				ok.Text = "OK";
				ok.DialogResult = DialogResult.OK;
				ok.Location = new Point(buttons.Width - 170, 6);
				ok.Anchor = AnchorStyles.Top | AnchorStyles.Right;
				Button cancel = new Button();
				cancel.Text = "Cancel";
				cancel.DialogResult = DialogResult.Cancel;
				cancel.Location = new Point(buttons.Width - 85, 6);
				cancel.Anchor = AnchorStyles.Top | AnchorStyles.Right;
				buttons.Controls.Add(ok);
				buttons.Controls.Add(cancel);

				form.Text = "Edit Text";
				form.ClientSize = new Size(400, 240);
				form.StartPosition = FormStartPosition.CenterParent;
				form.ShowInTaskbar = false;
				form.MinimizeBox = false;
				form.MaximizeBox = false;
				form.CancelButton = cancel;
				form.Controls.Add(text);
				form.Controls.Add(buttons);
				if (form.ShowDialog(this) != DialogResult.OK) return;
				m_EditBox.Text = text.Text;
				m_EditBox.Commit();
			}
		}
		#endregion
	}
}

using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A button bound by PropertyName to a Font property; a click opens a font dialog and writes
	/// the font picked.
	/// </summary>
	[ToolboxItem(false)]
	public class FontButton : Button, IPropertyEditor
	{
		#region Fields
		private EditorBinding m_Binding;
		private Font m_Font;
		#endregion

		#region Constructor
		public FontButton()
		{
			m_Binding = new EditorBinding(this);
			Text = "Font...";
		}
		#endregion

		#region Properties
		/// <summary>
		/// The name of the bound property of the page's Value.
		/// </summary>
		[DefaultValue("")]
		public string PropertyName
		{
			get { return m_Binding.PropertyName; }
			set
			{
				m_Binding.PropertyName = value;
				ReloadValue();
			}
		}
		#endregion

		#region Binding
		void IPropertyEditor.ReloadValue()
		{
			ReloadValue();
		}

		private void ReloadValue()
		{
			object value;
			if (!m_Binding.Load(out value)) return;
			m_Font = value as Font;
			m_Binding.LoadDone();
		}

		protected override void OnClick(EventArgs e)
		{
			base.OnClick(e);
			if (!m_Binding.CanWrite) return;
			using (FontDialog dialog = new FontDialog())
			{
				if (m_Font != null) dialog.Font = m_Font;
				if (dialog.ShowDialog(this) == DialogResult.OK) m_Binding.Write(dialog.Font);
			}
		}
		#endregion
	}
}

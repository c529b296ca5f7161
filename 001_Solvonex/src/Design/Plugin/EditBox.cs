using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A text box bound by PropertyName. The value is shown and read back through the property's
	/// converter in the invariant culture; an edit is written when Enter is pressed or the box is
	/// left. Text that does not convert is replaced by the current value.
	/// </summary>
	[ToolboxItem(false)]
	public class EditBox : TextBox, IPropertyEditor
	{
		#region Fields
		private EditorBinding m_Binding;
		// The text last shown from the property; only a different text is written.
		private string m_LoadedText;
		#endregion

		#region Constructor
		public EditBox()
		{
			m_Binding = new EditorBinding(this);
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

		#region Loading
		public void LoadingBegin()
		{
			m_Binding.LoadingBegin();
		}

		public void LoadingEnd()
		{
			if (m_Binding.LoadingEnd()) ReloadValue();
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
			try
			{
				Text = m_Binding.Converter.ConvertToString(null, CultureInfo.InvariantCulture, value);
				m_LoadedText = Text;
			}
			finally
			{
				m_Binding.LoadDone();
			}
		}

		/// <summary>
		/// Writes the text to the property if it was changed.
		/// </summary>
		internal void Commit()
		{
			if (!m_Binding.CanWrite || m_LoadedText == null || Text == m_LoadedText) return;
			object value;
			try
			{
				value = m_Binding.Converter.ConvertFromString(null, CultureInfo.InvariantCulture, Text);
			}
			catch (Exception)
			{
				ReloadValue();
				return;
			}
			m_Binding.Write(value);
			ReloadValue();
		}

		/// <summary>
		/// Enter is taken by the box, so it commits rather than pressing the dialog's OK button.
		/// </summary>
		protected override bool IsInputKey(Keys keyData)
		{
			if (keyData == Keys.Enter) return true;
			return base.IsInputKey(keyData);
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			base.OnKeyDown(e);
			if (e.KeyCode == Keys.Enter && !Multiline)
			{
				Commit();
				e.Handled = true;
				e.SuppressKeyPress = true;
			}
		}

		protected override void OnLeave(EventArgs e)
		{
			base.OnLeave(e);
			Commit();
		}
		#endregion
	}
}

using System;
using System.ComponentModel;
using System.Globalization;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A number box bound by PropertyName to an integer property; each change writes. A value
	/// outside Minimum..Maximum widens the range so it can be shown.
	/// </summary>
	[ToolboxItem(false)]
	public class NumericUpDown : System.Windows.Forms.NumericUpDown, IPropertyEditor
	{
		#region Fields
		private EditorBinding m_Binding;
		#endregion

		#region Constructor
		public NumericUpDown()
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
				decimal number = Convert.ToDecimal(value, CultureInfo.InvariantCulture);
				if (number > Maximum) Maximum = number;
				if (number < Minimum) Minimum = number;
				Value = number;
			}
			finally
			{
				m_Binding.LoadDone();
			}
		}

		protected override void OnValueChanged(EventArgs e)
		{
			base.OnValueChanged(e);
			if (m_Binding.CanWrite) m_Binding.Write(Convert.ChangeType(Value, m_Binding.PropertyType, CultureInfo.InvariantCulture));
		}
		#endregion
	}
}

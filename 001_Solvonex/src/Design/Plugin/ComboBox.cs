using System;
using System.Collections;
using System.ComponentModel;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A drop-down list bound by PropertyName, usually to an enum property. It fills itself with
	/// the property's standard values (the enum's members); picking one writes it.
	/// </summary>
	[ToolboxItem(false)]
	public class ComboBox : System.Windows.Forms.ComboBox, IPropertyEditor
	{
		#region Fields
		private EditorBinding m_Binding;
		// The property type the items were filled for.
		private Type m_ItemsType;
		#endregion

		#region Constructor
		public ComboBox()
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
				if (m_ItemsType != m_Binding.PropertyType) FillItems();
				SelectedItem = value;
			}
			finally
			{
				m_Binding.LoadDone();
			}
		}

		private void FillItems()
		{
			m_ItemsType = m_Binding.PropertyType;
			TypeConverter converter = m_Binding.Converter;
			ICollection values = null;
			if (converter.GetStandardValuesSupported()) values = converter.GetStandardValues();
			else if (m_ItemsType.IsEnum) values = Enum.GetValues(m_ItemsType);
			Items.Clear();
			if (values == null) return;
			// An enum alias gives the same value twice; it is listed once.
			foreach (object item in values)
			{
				if (!Items.Contains(item)) Items.Add(item);
			}
		}

		protected override void OnSelectedIndexChanged(EventArgs e)
		{
			base.OnSelectedIndexChanged(e);
			if (SelectedItem != null) m_Binding.Write(SelectedItem);
		}
		#endregion
	}
}

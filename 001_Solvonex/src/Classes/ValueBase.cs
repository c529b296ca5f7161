using System;
using System.Collections.Generic;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the value objects of the controls (ValueBoolean, ValueDouble, ...): it stores the
	/// value of the subclass's As... property. Setting a new value raises Changing, stores it,
	/// raises Changed and lets the control repaint.
	/// </summary>
	public abstract class ValueBase<T> : SubClassBase
	{
		#region Fields
		private T m_Value;
		// The name of the subclass's As... property, under which the default is kept.
		private string m_PropertyName;
		#endregion

		#region Plug-in
		protected override string GetPlugInTitle()
		{
			return "Value";
		}
		#endregion

		#region Constructor
		protected ValueBase(string propertyName)
		{
			m_PropertyName = propertyName;
		}
		#endregion

		#region Value
		/// <summary>
		/// The stored value, which the As... property returns.
		/// </summary>
		protected T StoredValue
		{
			get { return m_Value; }
		}

		/// <summary>
		/// The As... property's setter. A new value (a NaN is always new, as with !=) raises
		/// Changing, is stored, raises Changed and is passed on to the control.
		/// </summary>
		protected virtual void SetValue(T value)
		{
			PropertyUpdateDefault(m_PropertyName, value);
			if (!EqualityComparer<T>.Default.Equals(m_Value, value) || (value is double && double.IsNaN((double)(object)value)))
			{
				OnChange(true, value);
				m_Value = value;
				OnChange(false, value);
				DoPropertyChange(this, m_PropertyName);
			}
		}

		/// <summary>
		/// Raises Changing (before is true) or Changed with the new value.
		/// </summary>
		protected abstract void OnChange(bool before, T value);

		/// <summary>
		/// Sets the value to that of source, as the As... property does; a control's Value setter
		/// copies so, and handlers attached to this object stay connected.
		/// </summary>
		public void CopyFrom(ValueBase<T> source)
		{
			SetValue(source.m_Value);
		}
		#endregion

		public override string ToString()
		{
			object value = m_Value;
			return value == null ? null : value.ToString();
		}
	}
}

using System;
using System.Collections;
using System.Reflection;

namespace Solvonex.Classes
{
	/// <summary>
	/// The default value of each property of one object, kept by property name. The names are
	/// those the setters pass to PropertyUpdateDefault; the values are read and written back
	/// through the properties of that name, found by reflection.
	/// </summary>
	internal sealed class PropertyDefaults
	{
		#region Fields
		private object m_Owner;
		private Hashtable m_Values = new Hashtable();
		private bool m_Reading;
		#endregion

		#region Constructor
		internal PropertyDefaults(object owner)
		{
			m_Owner = owner;
		}
		#endregion

		#region Properties
		/// <summary>
		/// True while a value is read for comparison or recording; the owner's GettingDefault, so
		/// getters return their own field and not an inherited value.
		/// </summary>
		internal bool Reading
		{
			get { return m_Reading; }
		}
		#endregion

		#region Methods
		/// <summary>
		/// Called by a setter before it changes anything. While defaults are recorded the value
		/// becomes the default; otherwise the first set of a property keeps the value it had
		/// until then as its default.
		/// </summary>
		internal void Update(string propertyName, object value, bool recording)
		{
			if (recording)
			{
				m_Values[propertyName] = value;
			}
			else if (!m_Values.ContainsKey(propertyName))
			{
				PropertyInfo info = Find(propertyName, false);
				if (info != null) m_Values[propertyName] = Read(info);
			}
		}

		/// <summary>
		/// True when the property differs from its default. A property never set has its default.
		/// </summary>
		internal bool ShouldSerialize(string propertyName)
		{
			if (!m_Values.ContainsKey(propertyName)) return false;
			PropertyInfo info = Find(propertyName, false);
			if (info == null) return true;
			return !object.Equals(Read(info), m_Values[propertyName]);
		}

		/// <summary>
		/// True when any property differs from its default.
		/// </summary>
		internal bool ShouldSerializeAny()
		{
			foreach (string name in Names())
			{
				if (ShouldSerialize(name)) return true;
			}
			return false;
		}

		/// <summary>
		/// Sets the property back to its default through its setter.
		/// </summary>
		internal void Reset(string propertyName)
		{
			if (!m_Values.ContainsKey(propertyName)) return;
			PropertyInfo info = Find(propertyName, true);
			if (info != null) info.SetValue(m_Owner, m_Values[propertyName], null);
		}

		/// <summary>
		/// Sets every property that has a default back to it.
		/// </summary>
		internal void ResetAll()
		{
			foreach (string name in Names()) Reset(name);
		}

		private string[] Names()
		{
			string[] names = new string[m_Values.Count];
			m_Values.Keys.CopyTo(names, 0);
			return names;
		}

		private object Read(PropertyInfo info)
		{
			bool reading = m_Reading;
			m_Reading = true;
			try
			{
				return info.GetValue(m_Owner, null);
			}
			finally
			{
				m_Reading = reading;
			}
		}

		/// <summary>
		/// The property of that name declared nearest to the owner's own type, so a property a
		/// class redeclares with "new" is found before the one it hides. Visible and Enabled fall
		/// back to the VisibleInternal and EnabledInternal storage of a sub-object that does not
		/// show them.
		/// </summary>
		private PropertyInfo Find(string propertyName, bool setter)
		{
			const BindingFlags flags = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly;
			for (Type type = m_Owner.GetType(); type != null; type = type.BaseType)
			{
				PropertyInfo info = type.GetProperty(propertyName, flags);
				if (info != null && info.GetIndexParameters().Length == 0 && (setter ? info.CanWrite : info.CanRead))
					return info;
			}
			if (propertyName == "Visible" || propertyName == "Enabled")
				return Find(propertyName + "Internal", setter);
			return null;
		}
		#endregion
	}
}

using System;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Classes;

namespace Solvonex.Design.Plugin.Helpers
{
	/// <summary>
	/// The PropertyName binding of one editor control. The edited object is the Value of the
	/// nearest PlugInStandard ancestor; the property is found through TypeDescriptor, so inherited
	/// and re-exposed properties bind alike. A ValueDouble or ValueBoolean property is edited
	/// through its AsDouble or AsBoolean. The control is disabled while the object or the property
	/// is missing.
	/// </summary>
	internal sealed class EditorBinding
	{
		#region Fields
		private Control m_Control;
		private string m_PropertyName = "";
		private int m_LoadingCount;
		private bool m_Reloading;
		// The object and property found by the last Load; the unwrapped ones for Value* objects.
		private object m_Target;
		private PropertyDescriptor m_Property;
		#endregion

		#region Constructor
		public EditorBinding(Control control)
		{
			m_Control = control;
		}
		#endregion

		#region Properties
		public string PropertyName
		{
			get { return m_PropertyName; }
			set { m_PropertyName = value == null ? "" : value; }
		}

		/// <summary>True between LoadingBegin and LoadingEnd.</summary>
		public bool Loading
		{
			get { return m_LoadingCount > 0; }
		}

		/// <summary>True when a Write would reach the property: bound, and not loading.</summary>
		public bool CanWrite
		{
			get { return !m_Reloading && !Loading && m_Property != null; }
		}

		/// <summary>The type of the bound value, after unwrapping; valid after a successful Load.</summary>
		public Type PropertyType
		{
			get { return m_Property.PropertyType; }
		}

		/// <summary>The converter of the bound value, after unwrapping; valid after a successful Load.</summary>
		public TypeConverter Converter
		{
			get { return m_Property.Converter; }
		}

		/// <summary>The page whose Value is edited: the nearest PlugInStandard ancestor.</summary>
		private PlugInStandard Page
		{
			get
			{
				Control parent = m_Control.Parent;
				while (parent != null && !(parent is PlugInStandard)) parent = parent.Parent;
				return parent as PlugInStandard;
			}
		}
		#endregion

		#region Loading
		public void LoadingBegin()
		{
			m_LoadingCount++;
		}

		/// <summary>
		/// Returns true when the outermost LoadingEnd is reached, so the control reloads.
		/// </summary>
		public bool LoadingEnd()
		{
			if (m_LoadingCount > 0) m_LoadingCount--;
			return m_LoadingCount == 0;
		}
		#endregion

		#region Read and write
		/// <summary>
		/// Finds the bound property and reads it. Returns false, with the control disabled, when
		/// there is nothing to show. After true the caller shows value and then calls LoadDone;
		/// writes in between are ignored.
		/// </summary>
		public bool Load(out object value)
		{
			value = null;
			if (Loading) return false;
			Resolve();
			m_Control.Enabled = m_Property != null;
			if (m_Property == null) return false;
			value = m_Property.GetValue(m_Target);
			m_Reloading = true;
			return true;
		}

		public void LoadDone()
		{
			m_Reloading = false;
		}

		/// <summary>
		/// Sets the bound property to value (of PropertyType), unless loading or unchanged. An
		/// editor window holding the control records the old value first, for its Cancel. The
		/// page's controls are then reloaded, since one property may change others.
		/// </summary>
		public void Write(object value)
		{
			if (!CanWrite) return;
			object old = m_Property.GetValue(m_Target);
			if (Equals(old, value)) return;
			EditorWindow window = m_Control.FindForm() as EditorWindow;
			if (window != null) window.RecordOriginal(m_Target, m_Property, old);
			m_Property.SetValue(m_Target, value);
			PlugInStandard page = Page;
			if (page != null) ReloadAll(page);
		}

		private void Resolve()
		{
			m_Target = null;
			m_Property = null;
			PlugInStandard page = Page;
			object target = page == null ? null : page.Value;
			if (target == null || m_PropertyName.Length == 0) return;
			PropertyDescriptor property = TypeDescriptor.GetProperties(target)[m_PropertyName];
			if (property == null) return;
			string inner = null;
			if (typeof(ValueDouble).IsAssignableFrom(property.PropertyType)) inner = "AsDouble";
			else if (typeof(ValueBoolean).IsAssignableFrom(property.PropertyType)) inner = "AsBoolean";
			if (inner != null)
			{
				target = property.GetValue(target);
				if (target == null) return;
				property = TypeDescriptor.GetProperties(target)[inner];
				if (property == null) return;
			}
			if (property.IsReadOnly) return;
			m_Target = target;
			m_Property = property;
		}
		#endregion

		#region Reload
		/// <summary>
		/// Reloads every bound editor control under parent, through containers such as GroupBox but
		/// not into nested pages, which reload with their own Value.
		/// </summary>
		public static void ReloadAll(Control parent)
		{
			foreach (Control control in parent.Controls)
			{
				if (control is PlugInStandard) continue;
				IPropertyEditor editor = control as IPropertyEditor;
				if (editor != null) editor.ReloadValue();
				ReloadAll(control);
			}
		}
		#endregion
	}
}

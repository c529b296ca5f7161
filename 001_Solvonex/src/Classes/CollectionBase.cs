using System;
using System.Collections;
using System.ComponentModel;

using Solvonex.Delegates;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the item collections of a control. Each item put in (by the typed methods of a
	/// subclass or through IList, as the collection editor does) is tied to the collection, so its
	/// changes reach the owning control's PropertyChangedHook with the item as sender; each change
	/// of the list itself reaches it with the collection as sender.
	/// </summary>
	[Editor(typeof(Solvonex.Design.UITypeEditorGeneric), typeof(System.Drawing.Design.UITypeEditor))]
	public abstract class CollectionBase : System.Collections.CollectionBase
	{
		#region Fields
		private IComponentBase m_ComponentBase;
		private bool m_AllowEdit = true;
		// Items being cleared, kept from OnClear until OnClearComplete.
		private object[] m_Clearing;
		#endregion

		#region Events
		/// <summary>Raised for each item put in.</summary>
		public event AddRemoveObjectEventHandler ObjectAdded;
		/// <summary>Raised for each item taken out, also by Clear.</summary>
		public event AddRemoveObjectEventHandler ObjectRemoved;
		/// <summary>Raised after each change of the list.</summary>
		public event EventHandler Changed;
		#endregion

		#region Constructor
		/// <summary>
		/// A collection owned by componentBase (may be null).
		/// </summary>
		protected CollectionBase(IComponentBase componentBase)
		{
			m_ComponentBase = componentBase;
		}
		#endregion

		#region Plug-in
		protected virtual Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return null;
		}

		protected virtual string GetPlugInTitle()
		{
			return GetType().Name;
		}

		internal Solvonex.Design.PlugInStandard CreatePlugIn()
		{
			return GetPlugIn();
		}

		internal string PlugInTitle
		{
			get { return GetPlugInTitle(); }
		}
		#endregion

		#region Properties
		/// <summary>
		/// The owning control, or null.
		/// </summary>
		protected IComponentBase ComponentBase
		{
			get { return m_ComponentBase; }
		}

		internal IComponentBase Owner
		{
			get { return m_ComponentBase; }
		}

		/// <summary>
		/// Whether items may be added and removed freely in the editor; false where the control
		/// makes the items itself.
		/// </summary>
		protected internal bool AllowEdit
		{
			get { return m_AllowEdit; }
			set { m_AllowEdit = value; }
		}
		#endregion

		#region Methods
		/// <summary>
		/// Puts the collection back as the control makes it; here, empty.
		/// </summary>
		public virtual void Reset()
		{
			Clear();
		}

		/// <summary>
		/// Passes a change of an item on to the owning control.
		/// </summary>
		internal void ItemPropertyChange(object sender, string propertyName)
		{
			ControlBase control = m_ComponentBase as ControlBase;
			if (control != null) control.ChildPropertyChange(sender, propertyName);
		}

		private void Added(object value)
		{
			SubClassBase item = value as SubClassBase;
			if (item != null) item.SetCollection(this);
			if (ObjectAdded != null) ObjectAdded(this, new ObjectEventArgs(value));
		}

		private void Removed(object value)
		{
			SubClassBase item = value as SubClassBase;
			if (item != null) item.SetCollection(null);
			if (ObjectRemoved != null) ObjectRemoved(this, new ObjectEventArgs(value));
		}

		private void OnChanged()
		{
			if (Changed != null) Changed(this, EventArgs.Empty);
			ItemPropertyChange(this, "Count");
		}
		#endregion

		#region List hooks
		protected override void OnInsertComplete(int index, object value)
		{
			base.OnInsertComplete(index, value);
			Added(value);
			OnChanged();
		}

		protected override void OnRemoveComplete(int index, object value)
		{
			base.OnRemoveComplete(index, value);
			Removed(value);
			OnChanged();
		}

		protected override void OnSetComplete(int index, object oldValue, object newValue)
		{
			base.OnSetComplete(index, oldValue, newValue);
			if (oldValue == newValue) return;
			Removed(oldValue);
			Added(newValue);
			OnChanged();
		}

		protected override void OnClear()
		{
			base.OnClear();
			m_Clearing = new object[InnerList.Count];
			InnerList.CopyTo(m_Clearing, 0);
		}

		protected override void OnClearComplete()
		{
			base.OnClearComplete();
			object[] items = m_Clearing;
			m_Clearing = null;
			if (items == null || items.Length == 0) return;
			foreach (object item in items) Removed(item);
			OnChanged();
		}
		#endregion
	}
}

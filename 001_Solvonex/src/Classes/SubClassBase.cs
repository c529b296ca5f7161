using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the sub-objects of a control (value, pointer, scale, body and the like) and of the
	/// items of its collections. It keeps the default of each property, passes property changes
	/// on to the owning control, lends the control's colours and font where its own are not set,
	/// and takes input as an item of a UIInputCollection.
	/// </summary>
	[Editor(typeof(Solvonex.Design.UITypeEditorGeneric), typeof(System.Drawing.Design.UITypeEditor))]
	public abstract class SubClassBase : ISubClassBase, IUIInput
	{
		#region Fields
		private PropertyDefaults m_Defaults;
		private ArrayList m_SubClasses = new ArrayList();
		// The owner: a ControlBase, a SubClassBase or, for an item, a CollectionBase.
		private object m_Parent;
		private object m_Collection;
		private bool m_SettingDefaults;

		private Color m_Color = Color.Empty;
		private Color m_BackColor = Color.Empty;
		private Color m_ForeColor = Color.Empty;
		private Font m_Font;
		private bool m_Visible = true;
		private bool m_Enabled = true;

		private Rectangle m_Bounds;
		private bool m_Focused;
		private bool m_IsMouseActive;
		private bool m_IsKeyActive;
		private EventHandler m_FocusRequest;
		#endregion

		#region Constructor
		/// <summary>
		/// Subclasses call DoCreate from their own constructor.
		/// </summary>
		protected SubClassBase()
		{
			m_Defaults = new PropertyDefaults(this);
		}
		#endregion

		#region Plug-in
		/// <summary>
		/// The editor page for this object, new on each call; null when it has none.
		/// </summary>
		protected virtual Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return null;
		}

		/// <summary>
		/// The title of the editor page.
		/// </summary>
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

		/// <summary>
		/// Empty, so the property grid shows no type name beside an expandable sub-object.
		/// </summary>
		public override string ToString()
		{
			return "";
		}
		#endregion

		#region Creation and defaults
		/// <summary>
		/// Creates the sub-objects, then sets the defaults and records them. It may run twice on
		/// one object (a subclass constructor and its base's both call it).
		/// </summary>
		protected void DoCreate()
		{
			CreateObjects();
			m_SettingDefaults = true;
			try
			{
				SetDefaults();
			}
			finally
			{
				m_SettingDefaults = false;
			}
		}

		protected virtual void CreateObjects()
		{
		}

		protected virtual void SetDefaults()
		{
		}

		/// <summary>
		/// Makes subClass a sub-object of this one: its changes are passed on from here, its
		/// defaults are recorded while this object's are, and ShouldSerialize and ResetToDefault
		/// include it.
		/// </summary>
		protected void AddSubClass(ISubClassBase subClass)
		{
			SubClassBase item = subClass as SubClassBase;
			if (item != null) item.SetParent(this);
			if (!m_SubClasses.Contains(subClass)) m_SubClasses.Add(subClass);
		}

		/// <summary>
		/// True while this object's defaults are set, or its owner's.
		/// </summary>
		internal bool RecordingDefaults
		{
			get
			{
				if (m_SettingDefaults) return true;
				SubClassBase parent = m_Parent as SubClassBase;
				if (parent != null) return parent.RecordingDefaults;
				ControlBase control = m_Parent as ControlBase;
				if (control != null) return control.RecordingDefaults;
				return false;
			}
		}

		/// <summary>
		/// True while a default is read: getters then return their own field, not an inherited
		/// value.
		/// </summary>
		protected bool GettingDefault
		{
			get { return m_Defaults.Reading; }
		}

		/// <summary>
		/// Called by each setter, before the change test, with the name it is stored under.
		/// </summary>
		protected void PropertyUpdateDefault(string propertyName, object value)
		{
			m_Defaults.Update(propertyName, value, RecordingDefaults);
		}

		protected bool PropertyShouldSerialize(string propertyName)
		{
			return m_Defaults.ShouldSerialize(propertyName);
		}

		protected void PropertyReset(string propertyName)
		{
			m_Defaults.Reset(propertyName);
		}

		/// <summary>
		/// True when a property of this object or of a sub-object differs from its default.
		/// </summary>
		public bool ShouldSerialize()
		{
			if (m_Defaults.ShouldSerializeAny()) return true;
			foreach (ISubClassBase subClass in m_SubClasses)
			{
				if (subClass.ShouldSerialize()) return true;
			}
			return false;
		}

		/// <summary>
		/// Sets every property of this object and of its sub-objects back to its default.
		/// </summary>
		public void ResetToDefault()
		{
			m_Defaults.ResetAll();
			foreach (ISubClassBase subClass in m_SubClasses) subClass.ResetToDefault();
		}
		#endregion

		#region Change notification
		/// <summary>
		/// Passes a change up to the owning control's PropertyChangedHook, with sender kept as
		/// the object that changed.
		/// </summary>
		protected void DoPropertyChange(object sender, string propertyName)
		{
			SubClassBase parent = m_Parent as SubClassBase;
			if (parent != null)
			{
				parent.DoPropertyChange(sender, propertyName);
				return;
			}
			ControlBase control = m_Parent as ControlBase;
			if (control != null)
			{
				control.ChildPropertyChange(sender, propertyName);
				return;
			}
			CollectionBase collection = m_Parent as CollectionBase;
			if (collection != null) collection.ItemPropertyChange(sender, propertyName);
		}
		#endregion

		#region Owner
		/// <summary>
		/// Sets the owner: the control or sub-object this object was added to.
		/// </summary>
		internal void SetParent(object parent)
		{
			m_Parent = parent;
		}

		/// <summary>
		/// Sets the collection that holds this item (null when it is taken out).
		/// </summary>
		internal void SetCollection(CollectionBase collection)
		{
			m_Collection = collection;
			m_Parent = collection;
		}

		/// <summary>
		/// The collection that holds this item, or null.
		/// </summary>
		protected object Collection
		{
			get { return m_Collection; }
		}

		/// <summary>
		/// The control this object belongs to, or null for an object on its own.
		/// </summary>
		protected ControlBase ControlBase
		{
			get
			{
				ControlBase control = m_Parent as ControlBase;
				if (control != null) return control;
				SubClassBase parent = m_Parent as SubClassBase;
				if (parent != null) return parent.ControlBase;
				CollectionBase collection = m_Parent as CollectionBase;
				if (collection != null) return collection.Owner as ControlBase;
				return null;
			}
		}
		#endregion

		#region Inherited storage
		/// <summary>
		/// The object's colour; Empty follows the control's Color.
		/// </summary>
		protected Color Color
		{
			get
			{
				if (GettingDefault) return m_Color;
				if (m_Color == Color.Empty && ControlBase != null) return ControlBase.ColorInternal;
				return m_Color;
			}
			set
			{
				PropertyUpdateDefault("Color", value);
				if (m_Color != value)
				{
					m_Color = value;
					DoPropertyChange(this, "Color");
				}
			}
		}

		/// <summary>
		/// The background colour; Empty follows the control's BackColor.
		/// </summary>
		protected Color BackColor
		{
			get
			{
				if (GettingDefault) return m_BackColor;
				if (m_BackColor == Color.Empty && ControlBase != null) return ControlBase.BackColor;
				return m_BackColor;
			}
			set
			{
				PropertyUpdateDefault("BackColor", value);
				if (m_BackColor != value)
				{
					m_BackColor = value;
					DoPropertyChange(this, "BackColor");
				}
			}
		}

		/// <summary>
		/// The foreground colour; Empty follows the control's ForeColor.
		/// </summary>
		protected Color ForeColor
		{
			get
			{
				if (GettingDefault) return m_ForeColor;
				if (m_ForeColor == Color.Empty && ControlBase != null) return ControlBase.ForeColor;
				return m_ForeColor;
			}
			set
			{
				PropertyUpdateDefault("ForeColor", value);
				if (m_ForeColor != value)
				{
					m_ForeColor = value;
					DoPropertyChange(this, "ForeColor");
				}
			}
		}

		/// <summary>
		/// The font; null follows the control's Font.
		/// </summary>
		protected Font Font
		{
			get
			{
				if (GettingDefault) return m_Font;
				if (m_Font == null && ControlBase != null) return ControlBase.Font;
				return m_Font;
			}
			set
			{
				PropertyUpdateDefault("Font", value);
				if (!object.Equals(m_Font, value))
				{
					m_Font = value;
					DoPropertyChange(this, "Font");
				}
			}
		}

		/// <summary>
		/// Storage of a Visible property, kept under the name "Visible".
		/// </summary>
		protected bool VisibleInternal
		{
			get { return m_Visible; }
			set
			{
				PropertyUpdateDefault("Visible", value);
				if (m_Visible != value)
				{
					m_Visible = value;
					DoPropertyChange(this, "Visible");
				}
			}
		}

		/// <summary>
		/// Storage of an Enabled property, kept under the name "Enabled".
		/// </summary>
		protected bool EnabledInternal
		{
			get { return m_Enabled; }
			set
			{
				PropertyUpdateDefault("Enabled", value);
				if (m_Enabled != value)
				{
					m_Enabled = value;
					DoPropertyChange(this, "Enabled");
				}
			}
		}
		#endregion

		#region Input item
		/// <summary>
		/// Where the item was last painted, in control coordinates; used for hit tests.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Rectangle Bounds
		{
			get { return m_Bounds; }
			set { m_Bounds = value; }
		}

		/// <summary>
		/// A mouse press began on this item and has not ended; the control repaints on a change.
		/// </summary>
		protected bool IsMouseActive
		{
			get { return m_IsMouseActive; }
			set
			{
				if (m_IsMouseActive != value)
				{
					m_IsMouseActive = value;
					DoPropertyChange(this, "IsMouseActive");
				}
			}
		}

		/// <summary>
		/// A key press began on this item and has not ended; the control repaints on a change.
		/// </summary>
		protected bool IsKeyActive
		{
			get { return m_IsKeyActive; }
			set
			{
				if (m_IsKeyActive != value)
				{
					m_IsKeyActive = value;
					DoPropertyChange(this, "IsKeyActive");
				}
			}
		}

		protected bool IsMouseOrKeyActive
		{
			get { return m_IsMouseActive || m_IsKeyActive; }
		}

		/// <summary>
		/// Whether this item has the focus among the items of its control.
		/// </summary>
		protected bool Focused
		{
			get { return m_Focused; }
		}

		/// <summary>
		/// Gives this item the focus; the collection it is input to takes it from the others.
		/// </summary>
		protected void Focus()
		{
			if (m_FocusRequest != null) m_FocusRequest(this, EventArgs.Empty);
			SetFocused(true);
		}

		private void SetFocused(bool value)
		{
			if (m_Focused != value)
			{
				m_Focused = value;
				DoPropertyChange(this, "Focused");
			}
		}

		protected virtual void InternalOnMouseLeft(MouseEventArgs e, bool shouldFocus)
		{
		}

		protected virtual void InternalOnMouseUp(MouseEventArgs e)
		{
		}

		/// <summary>
		/// Returns true when this item handles the pointer at this position.
		/// </summary>
		protected virtual bool InternalOnMouseMove(MouseEventArgs e)
		{
			return false;
		}

		protected virtual void InternalOnMouseWheel(MouseEventArgs e)
		{
		}

		protected virtual void InternalOnDoubleClick(MouseEventArgs e)
		{
		}

		protected virtual void InternalOnKeyDown(KeyEventArgs e)
		{
		}

		protected virtual void InternalOnKeyUp(KeyEventArgs e)
		{
		}
		#endregion

		#region IUIInput
		Rectangle IUIInput.Bounds { get { return Bounds; } }
		bool IUIInput.Visible { get { return m_Visible; } }
		bool IUIInput.Enabled { get { return m_Enabled; } }
		bool IUIInput.Focused { get { return m_Focused; } set { SetFocused(value); } }
		bool IUIInput.IsMouseActive { get { return IsMouseActive; } set { IsMouseActive = value; } }
		bool IUIInput.IsKeyActive { get { return IsKeyActive; } set { IsKeyActive = value; } }
		event EventHandler IUIInput.FocusRequest
		{
			add { m_FocusRequest += value; }
			remove { m_FocusRequest -= value; }
		}
		void IUIInput.MouseLeft(MouseEventArgs e, bool shouldFocus) { InternalOnMouseLeft(e, shouldFocus); }
		void IUIInput.MouseUp(MouseEventArgs e) { InternalOnMouseUp(e); }
		bool IUIInput.MouseMove(MouseEventArgs e) { return InternalOnMouseMove(e); }
		void IUIInput.MouseWheel(MouseEventArgs e) { InternalOnMouseWheel(e); }
		void IUIInput.DoubleClick(MouseEventArgs e) { InternalOnDoubleClick(e); }
		void IUIInput.KeyDown(KeyEventArgs e) { InternalOnKeyDown(e); }
		void IUIInput.KeyUp(KeyEventArgs e) { InternalOnKeyUp(e); }
		#endregion
	}
}

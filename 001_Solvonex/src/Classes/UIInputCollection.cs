using System;
using System.Collections.Generic;
using System.Windows.Forms;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The input items of a control (buttons, cells, annotations). The control passes its mouse,
	/// keyboard and focus events here; mouse events go to the item under the pointer (found by
	/// each item's Bounds), keys to the item that has the focus.
	/// </summary>
	public class UIInputCollection
	{
		#region Fields
		private IComponentBase m_Owner;
		private List<IUIInput> m_Items = new List<IUIInput>();
		// The item that has, or had when the control lost it, the focus.
		private IUIInput m_FocusItem;
		// The item the mouse was pressed on, until the button is released.
		private IUIInput m_MouseItem;
		#endregion

		#region Constructor
		public UIInputCollection(IComponentBase owner)
		{
			m_Owner = owner;
		}
		#endregion

		#region Items
		public void Add(IUIInput item)
		{
			if (item == null || m_Items.Contains(item)) return;
			m_Items.Add(item);
			item.FocusRequest += new EventHandler(Item_FocusRequest);
		}

		public void Remove(IUIInput item)
		{
			if (item == null || !m_Items.Remove(item)) return;
			item.FocusRequest -= new EventHandler(Item_FocusRequest);
			if (item == m_FocusItem) m_FocusItem = null;
			if (item == m_MouseItem) m_MouseItem = null;
		}

		public void Clear()
		{
			foreach (IUIInput item in m_Items) item.FocusRequest -= new EventHandler(Item_FocusRequest);
			m_Items.Clear();
			m_FocusItem = null;
			m_MouseItem = null;
		}

		/// <summary>
		/// The topmost (last added) visible, enabled item whose Bounds hold the point, or null.
		/// </summary>
		private IUIInput GetItemAt(int x, int y)
		{
			for (int i = m_Items.Count - 1; i >= 0; i--)
			{
				IUIInput item = m_Items[i];
				if (item.Visible && item.Enabled && item.Bounds.Contains(x, y)) return item;
			}
			return null;
		}
		#endregion

		#region Focus
		/// <summary>
		/// An item asked for the focus (it sets its own Focused); the others lose it.
		/// </summary>
		private void Item_FocusRequest(object sender, EventArgs e)
		{
			IUIInput item = sender as IUIInput;
			if (item == null) return;
			m_FocusItem = item;
			foreach (IUIInput other in m_Items)
			{
				if (other != item) other.Focused = false;
			}
		}

		/// <summary>
		/// The control got the focus: the item that had it gets it back, or else the first item
		/// that takes input.
		/// </summary>
		public void GotFocus(EventArgs e)
		{
			if (m_FocusItem == null || !m_Items.Contains(m_FocusItem))
			{
				m_FocusItem = null;
				foreach (IUIInput item in m_Items)
				{
					if (item.Visible && item.Enabled)
					{
						m_FocusItem = item;
						break;
					}
				}
			}
			if (m_FocusItem != null) m_FocusItem.Focused = true;
		}

		/// <summary>
		/// The control lost the focus: its item stops showing it and any key press is dropped.
		/// The item is kept for when the focus comes back.
		/// </summary>
		public void LostFocus(EventArgs e)
		{
			if (m_FocusItem != null)
			{
				m_FocusItem.IsKeyActive = false;
				m_FocusItem.Focused = false;
			}
		}
		#endregion

		#region Mouse
		/// <summary>
		/// The left button went down: the item under the pointer takes the press and the focus.
		/// </summary>
		public void MouseLeft(MouseEventArgs e)
		{
			m_MouseItem = GetItemAt(e.X, e.Y);
			if (m_MouseItem != null) m_MouseItem.MouseLeft(e, true);
		}

		/// <summary>
		/// The button went up: the item the press began on is told (it decides whether that was a
		/// click) and its press ends.
		/// </summary>
		public void MouseUp(MouseEventArgs e)
		{
			IUIInput item = m_MouseItem;
			m_MouseItem = null;
			if (item == null) return;
			item.MouseUp(e);
			item.IsMouseActive = false;
		}

		/// <summary>
		/// Sends the move to the item being pressed, else to the item under the pointer. Returns
		/// true when that item handles the pointer there.
		/// </summary>
		public bool MouseMove(MouseEventArgs e)
		{
			IUIInput item = m_MouseItem != null ? m_MouseItem : GetItemAt(e.X, e.Y);
			if (item == null) return false;
			return item.MouseMove(e);
		}

		/// <summary>
		/// Sends the wheel to the item with the focus, else to the item under the pointer.
		/// </summary>
		public void MouseWheel(MouseEventArgs e)
		{
			IUIInput item = m_FocusItem;
			if (item == null || !item.Enabled || !item.Visible) item = GetItemAt(e.X, e.Y);
			if (item != null) item.MouseWheel(e);
		}

		public void DoubleClick(MouseEventArgs e)
		{
			IUIInput item = GetItemAt(e.X, e.Y);
			if (item != null) item.DoubleClick(e);
		}
		#endregion

		#region Keyboard
		/// <summary>
		/// Keys go to the item with the focus.
		/// </summary>
		public void KeyDown(KeyEventArgs e)
		{
			if (m_FocusItem == null || !m_FocusItem.Enabled) return;
			m_FocusItem.KeyDown(e);
		}

		/// <summary>
		/// The item with the focus is told, then its key press ends.
		/// </summary>
		public void KeyUp(KeyEventArgs e)
		{
			if (m_FocusItem == null) return;
			if (m_FocusItem.Enabled) m_FocusItem.KeyUp(e);
			m_FocusItem.IsKeyActive = false;
		}
		#endregion
	}
}

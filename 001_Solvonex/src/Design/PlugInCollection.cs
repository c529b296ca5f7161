using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor page of a collection (Value is the collection). It lists the items, with an Add
	/// button for each item type and a Remove button, and shows the page of the selected item
	/// (from the pool, by GetClassPlugIn) with that page's own sub-pages as tabs.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("code")]
	public abstract class PlugInCollection : PlugInStandard
	{
		#region Fields
		private ListBox m_ListBox;
		private FlowLayoutPanel m_ButtonPanel;
		private Button m_RemoveButton;
		private TabControl m_PageArea;
		private PlugInStandard[] m_PlugInPool;
		private bool m_AddButtonsCreated;
		#endregion

		#region Constructor
		protected PlugInCollection()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			m_ListBox = new ListBox();
			m_ButtonPanel = new FlowLayoutPanel();
			m_RemoveButton = new Button();
			m_PageArea = new TabControl();
			System.Windows.Forms.Panel side = new System.Windows.Forms.Panel();
			SuspendLayout();

			m_ListBox.Dock = DockStyle.Fill;
			m_ListBox.IntegralHeight = false;
			m_ListBox.SelectedIndexChanged += new EventHandler(ListBoxSelectedIndexChanged);

			m_RemoveButton.Text = "Remove";
			m_RemoveButton.Click += new EventHandler(RemoveButtonClick);

			m_ButtonPanel.Dock = DockStyle.Bottom;
			m_ButtonPanel.AutoSize = true;
			m_ButtonPanel.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			m_ButtonPanel.Controls.Add(m_RemoveButton);

			side.Dock = DockStyle.Left;
			side.Width = 184;
			side.Controls.Add(m_ListBox);
			side.Controls.Add(m_ButtonPanel);

			m_PageArea.Dock = DockStyle.Fill;
			m_PageArea.Leave += new EventHandler(PageAreaLeave);

			Controls.Add(m_PageArea);
			Controls.Add(side);
			Size = new Size(680, 320);
			ResumeLayout(false);
		}
		#endregion

		#region Overridables
		/// <summary>
		/// Creates the item pages; called once, when PlugInPool is first used.
		/// </summary>
		protected abstract PlugInStandard[] CreatePlugInPool();

		/// <summary>
		/// The pool page that edits value, or null when none fits.
		/// </summary>
		protected abstract PlugInStandard GetClassPlugIn(object value);

		/// <summary>
		/// The index in the pool of the page that edits value.
		/// </summary>
		protected abstract int GetPlugInIndex(object value);

		/// <summary>
		/// The item types that Add can create; one Add button each.
		/// </summary>
		protected abstract Type[] Types { get; }

		/// <summary>
		/// The item pages.
		/// </summary>
		protected PlugInStandard[] PlugInPool
		{
			get
			{
				if (m_PlugInPool == null) m_PlugInPool = CreatePlugInPool();
				return m_PlugInPool;
			}
		}
		#endregion

		#region Value
		private IList Items
		{
			get { return Value as IList; }
		}

		/// <summary>
		/// Lists the items of the new Value.
		/// </summary>
		public override void SetSubPlugInsValue()
		{
			if (!m_AddButtonsCreated)
			{
				m_AddButtonsCreated = true;
				foreach (Type type in Types)
				{
					Button add = new Button();
					add.Text = "Add " + type.Name;
					add.AutoSize = true;
					add.Tag = type;
					add.Click += new EventHandler(AddButtonClick);
					m_ButtonPanel.Controls.Add(add);
					m_ButtonPanel.Controls.SetChildIndex(add, m_ButtonPanel.Controls.Count - 2);
				}
			}
			// A collection that keeps its own items (AllowEdit off) is edited item by item only.
			Solvonex.Classes.CollectionBase collection = Value as Solvonex.Classes.CollectionBase;
			m_ButtonPanel.Enabled = collection == null || collection.AllowEdit;
			FillList(0);
		}
		#endregion

		#region List
		private static string Caption(object item, int index)
		{
			string caption = TypeDescriptor.GetConverter(item).ConvertToString(item);
			return index.ToString(CultureInfo.InvariantCulture) + "  " + caption;
		}

		/// <summary>
		/// Lists the items and selects the one at selectIndex (clipped to the list).
		/// </summary>
		private void FillList(int selectIndex)
		{
			m_ListBox.BeginUpdate();
			m_ListBox.Items.Clear();
			IList items = Items;
			if (items != null)
			{
				for (int i = 0; i < items.Count; i++) m_ListBox.Items.Add(Caption(items[i], i));
			}
			m_ListBox.EndUpdate();
			if (selectIndex >= m_ListBox.Items.Count) selectIndex = m_ListBox.Items.Count - 1;
			m_ListBox.SelectedIndex = selectIndex;
			if (selectIndex < 0) ShowItem(null);
			m_RemoveButton.Enabled = m_ListBox.Items.Count > 0;
		}

		/// <summary>
		/// Lists the present items again, as another page may have changed them; the selection
		/// stays where it can.
		/// </summary>
		internal void ReloadItems()
		{
			FillList(Math.Max(m_ListBox.SelectedIndex, 0));
		}

		/// <summary>
		/// Brings the captions up to date after the item pages changed items.
		/// </summary>
		private void PageAreaLeave(object sender, EventArgs e)
		{
			IList items = Items;
			if (items == null || items.Count != m_ListBox.Items.Count) return;
			for (int i = 0; i < items.Count; i++)
			{
				string caption = Caption(items[i], i);
				if ((string)m_ListBox.Items[i] != caption) m_ListBox.Items[i] = caption;
			}
		}

		private void ListBoxSelectedIndexChanged(object sender, EventArgs e)
		{
			IList items = Items;
			int index = m_ListBox.SelectedIndex;
			ShowItem(items != null && index >= 0 && index < items.Count ? items[index] : null);
		}

		private void AddButtonClick(object sender, EventArgs e)
		{
			IList items = Items;
			if (items == null) return;
			object item = Activator.CreateInstance((Type)((Button)sender).Tag);
			EditorWindow window = FindForm() as EditorWindow;
			if (window != null) window.RecordItems(items);
			int index = items.Add(item);
			FillList(index);
		}

		private void RemoveButtonClick(object sender, EventArgs e)
		{
			IList items = Items;
			int index = m_ListBox.SelectedIndex;
			if (items == null || index < 0 || index >= items.Count) return;
			EditorWindow window = FindForm() as EditorWindow;
			if (window != null) window.RecordItems(items);
			items.RemoveAt(index);
			FillList(index);
		}
		#endregion

		#region Item page
		/// <summary>
		/// Shows the page of item, and its sub-pages, in the page area.
		/// </summary>
		private void ShowItem(object item)
		{
			TabPage[] tabs = new TabPage[m_PageArea.TabPages.Count];
			((ICollection)m_PageArea.TabPages).CopyTo(tabs, 0);
			m_PageArea.TabPages.Clear();
			foreach (TabPage tab in tabs)
			{
				tab.Controls.Clear();
				tab.Dispose();
			}
			if (item == null) return;
			PlugInStandard page = GetClassPlugIn(item);
			if (page == null) return;
			page.Value = item;
			AddTab(page, page.Title);
		}

		private void AddTab(PlugInStandard page, string title)
		{
			TabPage tab = new TabPage(title);
			tab.AutoScroll = true;
			page.Location = new Point(0, 0);
			tab.Controls.Add(page);
			m_PageArea.TabPages.Add(tab);
			for (int i = 0; i < page.SubPlugIns.Count; i++) AddTab(page.SubPlugIns[i], page.SubPlugInTitles[i]);
		}
		#endregion

		#region Dispose
		protected override void Dispose(bool disposing)
		{
			if (disposing && m_PlugInPool != null)
			{
				foreach (PlugInStandard page in m_PlugInPool)
				{
					if (page != null) page.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		#endregion
	}
}

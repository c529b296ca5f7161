using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Classes;
using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design
{
	/// <summary>
	/// The editor window of a control, sub-object or collection: a tree of its editor page and,
	/// under it, the sub-pages by their titles, with the selected page beside the tree. The pages
	/// write straight into the object; Cancel puts back every property and collection they changed.
	/// </summary>
	public class EditorWindow : Form
	{
		#region Fields
		private TreeView m_TreeView;
		private System.Windows.Forms.Panel m_PagePanel;
		private System.Windows.Forms.Panel m_ButtonPanel;
		private Button m_OkButton;
		private Button m_CancelButton;
		private PlugInStandard m_ShownPage;
		// The first value each changed property had, for Cancel; same index in each list.
		private List<object> m_UndoTargets = new List<object>();
		private List<PropertyDescriptor> m_UndoProperties = new List<PropertyDescriptor>();
		private List<object> m_UndoValues = new List<object>();
		// The first items of each collection that a page edits, for Cancel.
		private Dictionary<IList, ArrayList> m_UndoItems = new Dictionary<IList, ArrayList>();
		#endregion

		#region Constructor
		/// <summary>
		/// Builds the window for value; it has no pages when value has no editor page.
		/// </summary>
		public EditorWindow(object value)
		{
			InitializeComponent();
			string title;
			PlugInStandard page = CreatePlugIn(value, out title);
			if (page == null) return;
			Text = page.Title.Length > 0 ? page.Title : title;
			page.Value = value;
			Size largest = Size.Empty;
			AddPage(m_TreeView.Nodes, page, title, ref largest);
			m_TreeView.ExpandAll();
			m_TreeView.SelectedNode = m_TreeView.Nodes[0];
			ShowPage(page);
			ClientSize = new Size(m_TreeView.Width + largest.Width + 8, largest.Height + m_ButtonPanel.Height + 8);
		}

		private void InitializeComponent()
		{
			m_TreeView = new TreeView();
			m_PagePanel = new System.Windows.Forms.Panel();
			m_ButtonPanel = new System.Windows.Forms.Panel();
			m_OkButton = new Button();
			m_CancelButton = new Button();
			SuspendLayout();

			m_TreeView.Dock = DockStyle.Left;
			m_TreeView.Width = 170;
			m_TreeView.HideSelection = false;
			m_TreeView.AfterSelect += new TreeViewEventHandler(TreeViewAfterSelect);

			m_PagePanel.Dock = DockStyle.Fill;
			m_PagePanel.AutoScroll = true;

			m_OkButton.Text = "OK";
			m_OkButton.DialogResult = DialogResult.OK;
			m_OkButton.Anchor = AnchorStyles.Top | AnchorStyles.Right;
			m_OkButton.Location = new Point(m_ButtonPanel.Width - 170, 8);

			m_CancelButton.Text = "Cancel";
			m_CancelButton.DialogResult = DialogResult.Cancel;
			m_CancelButton.Anchor = AnchorStyles.Top | AnchorStyles.Right;
			m_CancelButton.Location = new Point(m_ButtonPanel.Width - 85, 8);
			m_CancelButton.Click += new EventHandler(CancelButtonClick);

			m_ButtonPanel.Dock = DockStyle.Bottom;
			m_ButtonPanel.Height = 40;
			m_ButtonPanel.Controls.Add(m_OkButton);
			m_ButtonPanel.Controls.Add(m_CancelButton);

			Controls.Add(m_PagePanel);
			Controls.Add(m_TreeView);
			Controls.Add(m_ButtonPanel);
			AcceptButton = m_OkButton;
			CancelButton = m_CancelButton;
			StartPosition = FormStartPosition.CenterParent;
			ShowInTaskbar = false;
			MinimizeBox = false;
			MaximizeBox = false;
			ClientSize = new Size(640, 360);
			ResumeLayout(false);
		}
		#endregion

		#region Pages
		/// <summary>
		/// True when the window has a page to show.
		/// </summary>
		internal bool HasPages
		{
			get { return m_TreeView.Nodes.Count > 0; }
		}

		private static PlugInStandard CreatePlugIn(object value, out string title)
		{
			title = "";
			ControlBase control = value as ControlBase;
			if (control != null)
			{
				title = control.PlugInTitle;
				return control.CreatePlugIn();
			}
			SubClassBase subClass = value as SubClassBase;
			if (subClass != null)
			{
				title = subClass.PlugInTitle;
				return subClass.CreatePlugIn();
			}
			Solvonex.Classes.CollectionBase collection = value as Solvonex.Classes.CollectionBase;
			if (collection != null)
			{
				title = collection.PlugInTitle;
				return collection.CreatePlugIn();
			}
			return null;
		}

		/// <summary>
		/// Adds page under title, then its sub-pages under it. All pages stay in the page panel,
		/// hidden but the selected one.
		/// </summary>
		private void AddPage(TreeNodeCollection nodes, PlugInStandard page, string title, ref Size largest)
		{
			TreeNode node = nodes.Add(title);
			node.Tag = page;
			page.Visible = false;
			page.Location = new Point(0, 0);
			m_PagePanel.Controls.Add(page);
			largest = new Size(Math.Max(largest.Width, page.Width), Math.Max(largest.Height, page.Height));
			// A property change may rebuild the collection too, so its items are kept from the start.
			if (page is PlugInCollection && page.Value is IList) RecordItems((IList)page.Value);
			for (int i = 0; i < page.SubPlugIns.Count; i++) AddPage(node.Nodes, page.SubPlugIns[i], page.SubPlugInTitles[i], ref largest);
		}

		private void TreeViewAfterSelect(object sender, TreeViewEventArgs e)
		{
			if (e.Node != null) ShowPage(e.Node.Tag as PlugInStandard);
		}

		private void ShowPage(PlugInStandard page)
		{
			if (page == null || page == m_ShownPage) return;
			if (m_ShownPage != null) m_ShownPage.Visible = false;
			m_ShownPage = page;
			// Another page may have changed the object since this one was loaded.
			EditorBinding.ReloadAll(page);
			if (page is PlugInCollection) ((PlugInCollection)page).ReloadItems();
			page.Visible = true;
		}
		#endregion

		#region Cancel
		/// <summary>
		/// Called by an editor control before it first changes property of target, so Cancel can
		/// put value back.
		/// </summary>
		internal void RecordOriginal(object target, PropertyDescriptor property, object value)
		{
			for (int i = 0; i < m_UndoTargets.Count; i++)
			{
				if (m_UndoTargets[i] == target && m_UndoProperties[i].Name == property.Name) return;
			}
			m_UndoTargets.Add(target);
			m_UndoProperties.Add(property);
			m_UndoValues.Add(value);
		}

		/// <summary>
		/// Called for each collection page as it is added, and by a collection page before it first
		/// adds or removes an item of items, so Cancel can put the items back.
		/// </summary>
		internal void RecordItems(IList items)
		{
			if (!m_UndoItems.ContainsKey(items)) m_UndoItems.Add(items, new ArrayList(items));
		}

		/// <summary>
		/// Puts back the first values of the changed properties, last change first, and the first
		/// items of the changed collections.
		/// </summary>
		private void RestoreOriginals()
		{
			for (int i = m_UndoTargets.Count - 1; i >= 0; i--)
			{
				m_UndoProperties[i].SetValue(m_UndoTargets[i], m_UndoValues[i]);
			}
			foreach (KeyValuePair<IList, ArrayList> undo in m_UndoItems)
			{
				undo.Key.Clear();
				foreach (object item in undo.Value) undo.Key.Add(item);
			}
			m_UndoTargets.Clear();
			m_UndoProperties.Clear();
			m_UndoValues.Clear();
			m_UndoItems.Clear();
		}

		private void CancelButtonClick(object sender, EventArgs e)
		{
			RestoreOriginals();
		}

		/// <summary>
		/// Closing other than by OK (the title bar's close box) cancels too.
		/// </summary>
		protected override void OnFormClosing(FormClosingEventArgs e)
		{
			base.OnFormClosing(e);
			if (!e.Cancel && DialogResult != DialogResult.OK) RestoreOriginals();
		}
		#endregion
	}
}

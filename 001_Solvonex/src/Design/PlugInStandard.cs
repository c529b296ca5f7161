using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design
{
	/// <summary>
	/// An editor page. Its editor controls bind by PropertyName to the object in Value. A page may
	/// have sub-pages (added by CreateSubPlugIns, given their objects by SetSubPlugInsValue), which
	/// the editor window lists under it.
	/// </summary>
	[ToolboxItem(false), DesignerCategory("Form")]
	public class PlugInStandard : UserControl
	{
		#region Fields
		private string m_Title = "";
		private object m_Value;
		private bool m_SubPlugInsCreated;
		private List<PlugInStandard> m_SubPlugIns = new List<PlugInStandard>();
		private List<string> m_SubPlugInTitles = new List<string>();
		#endregion

		#region Constructor
		public PlugInStandard()
		{
		}
		#endregion

		#region Properties
		/// <summary>
		/// The page's caption, e.g. "Tank Editor".
		/// </summary>
		[DefaultValue("")]
		public string Title
		{
			get { return m_Title; }
			set { m_Title = value == null ? "" : value; }
		}

		/// <summary>
		/// The edited object. Setting it creates the sub-pages on first use, hands them their
		/// objects (when Value is not null) and reloads the page's editor controls.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public object Value
		{
			get { return m_Value; }
			set
			{
				m_Value = value;
				if (!m_SubPlugInsCreated)
				{
					m_SubPlugInsCreated = true;
					CreateSubPlugIns();
				}
				if (m_Value != null) SetSubPlugInsValue();
				EditorBinding.ReloadAll(this);
			}
		}

		/// <summary>
		/// The sub-pages, in the order they were added.
		/// </summary>
		[Browsable(false)]
		public ReadOnlyCollection<PlugInStandard> SubPlugIns
		{
			get { return m_SubPlugIns.AsReadOnly(); }
		}

		/// <summary>
		/// The titles the sub-pages were added under, by index.
		/// </summary>
		internal ReadOnlyCollection<string> SubPlugInTitles
		{
			get { return m_SubPlugInTitles.AsReadOnly(); }
		}
		#endregion

		#region Sub-pages
		/// <summary>
		/// Adds a sub-page under title. flag is false at every caller and is not used.
		/// </summary>
		protected void AddSubPlugIn(PlugInStandard plugIn, string title, bool flag)
		{
			m_SubPlugInsCreated = true;
			m_SubPlugIns.Add(plugIn);
			m_SubPlugInTitles.Add(title);
		}

		/// <summary>
		/// Adds the sub-pages. Runs once, before the first SetSubPlugInsValue.
		/// </summary>
		public virtual void CreateSubPlugIns()
		{
		}

		/// <summary>
		/// Hands each sub-page its part of Value. Called on each non-null Value.
		/// </summary>
		public virtual void SetSubPlugInsValue()
		{
		}
		#endregion

		#region Dispose
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				foreach (PlugInStandard plugIn in m_SubPlugIns) plugIn.Dispose();
			}
			base.Dispose(disposing);
		}
		#endregion
	}
}

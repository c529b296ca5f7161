using System;
using System.ComponentModel;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A check box bound by PropertyName to a bool (or ValueBoolean) property; each click writes.
	/// </summary>
	[ToolboxItem(false)]
	public class CheckBox : System.Windows.Forms.CheckBox, IPropertyEditor
	{
		#region Fields
		private EditorBinding m_Binding;
		#endregion

		#region Constructor
		public CheckBox()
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
				Checked = (bool)value;
			}
			finally
			{
				m_Binding.LoadDone();
			}
		}

		protected override void OnCheckedChanged(EventArgs e)
		{
			base.OnCheckedChanged(e);
			m_Binding.Write(Checked);
		}
		#endregion
	}
}

using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

using Solvonex.Interfaces;

namespace Solvonex.Design
{
	/// <summary>
	/// Opens the editor window of a control, sub-object or collection, from the property grid's
	/// "..." button or from a designer verb (with no context or provider).
	/// </summary>
	public class UITypeEditorGeneric : UITypeEditor
	{
		#region Fields
		private IForceDesignerChange m_IForceDesignerChange;
		#endregion

		#region Properties
		/// <summary>
		/// Told after the next OK, for a designer whose component was edited; used once.
		/// </summary>
		public IForceDesignerChange IForceDesignerChange
		{
			set { m_IForceDesignerChange = value; }
		}
		#endregion

		#region UITypeEditor
		public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
		{
			return UITypeEditorEditStyle.Modal;
		}

		/// <summary>
		/// Shows the editor window for value; after OK tells the designer that it changed. The
		/// same object is returned, as it is edited in place.
		/// </summary>
		public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
		{
			IForceDesignerChange forceDesignerChange = m_IForceDesignerChange;
			m_IForceDesignerChange = null;
			using (EditorWindow window = new EditorWindow(value))
			{
				if (!window.HasPages) return value;
				IWindowsFormsEditorService service = null;
				if (provider != null) service = (IWindowsFormsEditorService)provider.GetService(typeof(IWindowsFormsEditorService));
				DialogResult result = service != null ? service.ShowDialog(window) : window.ShowDialog();
				if (result == DialogResult.OK)
				{
					if (context != null) context.OnComponentChanged();
					if (forceDesignerChange != null) forceDesignerChange.ForceChange();
				}
			}
			return value;
		}
		#endregion
	}
}

using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// A data cursor: in the plot's data-cursor pointer mode a drag in the data view moves it, and
	/// its Hint shows the X and Y of the trace point under it.
	/// </summary>
	public class PlotDataCursorXY : PlotObject
	{
		#region Fields
		private PlotHint m_Hint;
		#endregion

		#region Constructor
		public PlotDataCursorXY()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Hint = new PlotHint();
			AddSubClass(m_Hint);
		}
		#endregion

		#region Properties
		/// <summary>
		/// The box that shows the values.
		/// </summary>
		[Description("The box that shows the values."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotHint Hint
		{
			get { return m_Hint; }
		}
		#endregion
	}
}

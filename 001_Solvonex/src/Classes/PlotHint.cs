using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// The box in which a data cursor shows its values.
	/// </summary>
	public class PlotHint : SubClassBase
	{
		#region Fields
		private PlotFill m_Fill;
		#endregion

		#region Constructor
		public PlotHint()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Fill = new PlotFill();
			AddSubClass(m_Fill);
		}
		#endregion

		#region Properties
		/// <summary>
		/// The filling of the box and its outline.
		/// </summary>
		[Description("The filling of the box and its outline."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotFill Fill
		{
			get { return m_Fill; }
		}
		#endregion
	}
}

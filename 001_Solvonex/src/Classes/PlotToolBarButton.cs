using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// A button of a PlotToolBarStandard; a click runs its Command on the tool bar's plot.
	/// </summary>
	public class PlotToolBarButton : ToolBarButton
	{
		#region Fields
		private PlotToolBarCommandStyle m_Command = PlotToolBarCommandStyle.TrackingResume;
		#endregion

		#region Properties
		/// <summary>
		/// The command the button runs.
		/// </summary>
		[Description("The command the button runs."), DefaultValue(PlotToolBarCommandStyle.TrackingResume)]
		public PlotToolBarCommandStyle Command
		{
			get { return m_Command; }
			set { m_Command = value; }
		}
		#endregion

		#region Loading
		/// <summary>
		/// Called before the designer's code sets the properties.
		/// </summary>
		public void LoadingBegin()
		{
		}

		/// <summary>
		/// Called once the properties are set; the tool bar reads Command at each click.
		/// </summary>
		public void LoadingEnd()
		{
		}
		#endregion
	}
}

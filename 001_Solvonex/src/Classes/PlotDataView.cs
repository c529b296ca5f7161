namespace Solvonex.Classes
{
	/// <summary>
	/// The area in the middle of the plot where the channels are drawn against the axes.
	/// </summary>
	public class PlotDataView : PlotDockObject
	{
		public PlotDataView()
		{
			DoCreate();
		}
	}
}

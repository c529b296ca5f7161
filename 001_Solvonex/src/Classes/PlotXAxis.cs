namespace Solvonex.Classes
{
	/// <summary>
	/// A horizontal axis, docked below the data view. Channels are plotted against the first.
	/// </summary>
	public class PlotXAxis : PlotAxis
	{
		public PlotXAxis()
		{
			DoCreate();
		}
	}
}

namespace Solvonex.Classes
{
	/// <summary>
	/// A vertical axis, docked left of the data view. Channels are plotted against the first.
	/// </summary>
	public class PlotYAxis : PlotAxis
	{
		public PlotYAxis()
		{
			DoCreate();
		}
	}
}

namespace Solvonex.Classes
{
	/// <summary>
	/// A legend docked right of the data view: it lists the channels by TitleText in their
	/// colours.
	/// </summary>
	public class PlotLegendBasic : PlotDockObject
	{
		public PlotLegendBasic()
		{
			DoCreate();
		}
	}
}

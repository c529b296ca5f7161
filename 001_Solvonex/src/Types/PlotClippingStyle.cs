namespace Solvonex.Types
{
	/// <summary>
	/// Area to which a plot object is clipped when drawn.
	/// </summary>
	public enum PlotClippingStyle
	{
		/// <summary>Clipped to the whole plot.</summary>
		ClipToPlot,
		/// <summary>Clipped to the data view.</summary>
		ClipToDataView
	}
}

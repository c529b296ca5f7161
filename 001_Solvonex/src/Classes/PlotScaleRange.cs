namespace Solvonex.Classes
{
	/// <summary>
	/// The range of a plot axis: a linear scale range that can also be set by its ends.
	/// </summary>
	public class PlotScaleRange : ScaleRangeLinear
	{
		/// <summary>
		/// Sets the range to run from min to max.
		/// </summary>
		public void SetMinMax(double min, double max)
		{
			Min = min;
			Span = max - min;
		}
	}
}

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Maps the values of a linear scale range to pixels between two bounds set while painting.
	/// </summary>
	public interface IScaleRangeLinear
	{
		/// <summary>Sets the pixels where Min (pixelMin) and Max (pixelMax) lie.</summary>
		void SetBounds(int pixelMin, int pixelMax);
		/// <summary>Pixel of a value, Reverse applied.</summary>
		int ValueToPixels(double value);
		/// <summary>Pixel of a value; Reverse is applied only when reverseEnabled is true.</summary>
		int ValueToPixels(double value, bool reverseEnabled);
		/// <summary>Pixel of a fraction of the span (0 = Min, 1 = Max); Reverse is applied only when reverseEnabled is true.</summary>
		int PercentToPixels(double percent, bool reverseEnabled);
		/// <summary>Number of pixels that a fraction of the span covers.</summary>
		int PercentToSpanPixels(double percent);
	}
}

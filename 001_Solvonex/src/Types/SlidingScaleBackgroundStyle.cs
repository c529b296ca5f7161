namespace Solvonex.Types
{
	/// <summary>
	/// How the strip behind a sliding scale is painted.
	/// </summary>
	public enum SlidingScaleBackgroundStyle
	{
		/// <summary>Shaded like a drum: light in the middle, darker toward the top and bottom, where the scale turns away.</summary>
		BGStyleAuto,
		/// <summary>A flat rectangle with a darker outline.</summary>
		Rectangle
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// Where a scale tick sits in the band of the longest tick: from the inner edge of the scale
	/// outward, or in the middle of the band.
	/// </summary>
	public enum AlignmentStyle
	{
		/// <summary>The tick starts at the inner edge of the scale.</summary>
		Inside,
		/// <summary>The tick is centred in the band of the longest tick.</summary>
		Center
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// How thick BevelMargin draws its frame.
	/// </summary>
	public enum BevelThickness
	{
		/// <summary>Two pixels.</summary>
		Normal,
		/// <summary>A third of the bevel's MarginEdge, at least one pixel.</summary>
		OneThirdMargin
	}
}

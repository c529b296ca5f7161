namespace Solvonex.Types
{
	/// <summary>
	/// The shape of a compass pointer.
	/// </summary>
	public enum PointerStyleCompass
	{
		/// <summary>A triangle pointing outward.</summary>
		Triangle,
		/// <summary>A round dot.</summary>
		Circle,
		/// <summary>A short radial line.</summary>
		Line
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// The heads of an arrow lamp.
	/// </summary>
	public enum LedArrowStyle
	{
		/// <summary>One head, pointing right, at the end of the body.</summary>
		SingleHead,
		/// <summary>A head at each end of the body, pointing outwards.</summary>
		DualHead
	}
}

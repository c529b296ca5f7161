namespace Solvonex.Types
{
	/// <summary>
	/// The side an upright linear scale grows to from its edge: its ticks start at the edge and its
	/// labels lie beyond them on that side.
	/// </summary>
	public enum SideDirection
	{
		/// <summary>The scale grows to the left of its edge.</summary>
		Left,
		/// <summary>The scale grows to the right of its edge.</summary>
		Right,
		/// <summary>Same as Right.</summary>
		Down = Right
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// One of the four sides of a rectangle, e.g. the side of its control that a FocusLabel sits on.
	/// </summary>
	public enum AlignmentQuadSide
	{
		/// <summary>The left side.</summary>
		Left,
		/// <summary>The top side.</summary>
		Top,
		/// <summary>The right side.</summary>
		Right,
		/// <summary>The bottom side.</summary>
		Bottom
	}
}

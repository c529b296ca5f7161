namespace Solvonex.Types
{
	/// <summary>
	/// A part of a four-way switch: one of its four arrows, or the centre.
	/// </summary>
	public enum QuadSide
	{
		/// <summary>The centre, between the arrows.</summary>
		Center,
		/// <summary>The upper arrow.</summary>
		Top,
		/// <summary>The right arrow.</summary>
		Right,
		/// <summary>The lower arrow.</summary>
		Bottom,
		/// <summary>The left arrow.</summary>
		Left
	}
}

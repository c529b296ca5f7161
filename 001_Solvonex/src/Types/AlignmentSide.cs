namespace Solvonex.Types
{
	/// <summary>
	/// Where a part sits across the width it is given: at the left, in the middle or at the right.
	/// </summary>
	public enum AlignmentSide
	{
		/// <summary>At the left.</summary>
		Left,
		/// <summary>In the middle.</summary>
		Center,
		/// <summary>At the right.</summary>
		Right
	}
}

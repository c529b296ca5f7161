namespace Solvonex.Types
{
	/// <summary>
	/// Basic outline of a drawn part.
	/// </summary>
	public enum ShapeBasic
	{
		/// <summary>A circle.</summary>
		Circle,
		/// <summary>An ellipse.</summary>
		Ellipse,
		/// <summary>A square.</summary>
		Square
	}
}

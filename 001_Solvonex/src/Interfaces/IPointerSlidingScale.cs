using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a pointer of a sliding scale beside or across the scale strip.
	/// </summary>
	public interface IPointerSlidingScale
	{
		/// <summary>The width the pointer needs left of the strip.</summary>
		int SpaceLeft { get; }
		/// <summary>The width the pointer needs right of the strip.</summary>
		int SpaceRight { get; }
		/// <summary>Draws the pointer at the pixel row position, in the area of p.</summary>
		void Draw(PaintArgs p, int position);
	}
}

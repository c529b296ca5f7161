using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a lit or unlit arrow lamp.
	/// </summary>
	public interface IIndicatorLedArrow
	{
		/// <summary>Draws the arrow in r, lit when value is true.</summary>
		void Draw(PaintArgs p, iRectangle r, ValueBoolean value);
	}
}

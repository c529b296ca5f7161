using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws an outline along the edge of a rectangle.
	/// </summary>
	public interface IOutline
	{
		void Draw(PaintArgs p, Rectangle r);
	}
}

using System.Drawing;

using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws one compass pointer at the heading its value holds.
	/// </summary>
	public interface IPointerCompass
	{
		/// <summary>Draws the pointer outside the circle of the given radius around centerPoint.</summary>
		void Draw(PaintArgs p, Point centerPoint, int radius);
	}
}

using System.Drawing;

using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a compass scale: its ticks and their labels around the position display.
	/// </summary>
	public interface IScaleDisplayCompass
	{
		/// <summary>Draws the ticks outside the circle of the given radius around centerPoint.</summary>
		void Draw(PaintArgs p, Point centerPoint, double radius, CompassTickCollection ticks);
	}
}

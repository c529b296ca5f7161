using System.Drawing;

using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a compass's position display: the disc at its centre with the heading as text.
	/// </summary>
	public interface ICompassPositionDisplay
	{
		/// <summary>Draws the disc around centerPoint with value (a heading in degrees) as text.</summary>
		void Draw(PaintArgs p, Point centerPoint, double value);
	}
}

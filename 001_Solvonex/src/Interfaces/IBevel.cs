using System.Drawing;
using System.Windows.Forms;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a bevel frame set in from the edge of an area.
	/// </summary>
	public interface IBevel
	{
		/// <summary>Draws the frame inside r, lit for a face of backColor.</summary>
		void Draw(PaintArgs p, Rectangle r, Color backColor, Orientation orientation);
	}
}

using System.Drawing;
using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a control border; also lent to items that draw their own frame.
	/// </summary>
	public interface IBorderControl
	{
		/// <summary>Draws a border of the given style just inside r.</summary>
		void Draw(PaintArgs p, Rectangle r, BorderStyleControl style, int thickness, Color backColor);
	}
}

using System.Drawing;
using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a thick bezel ring just inside the edge of a shape.
	/// </summary>
	public interface IBevelThick
	{
		/// <summary>Draws the bezel with its own settings; an empty Color takes backColor.</summary>
		void Draw(PaintArgs p, Rectangle r, ShapeBasic shape, Color backColor);
		/// <summary>Draws a bezel with the given settings instead of its own.</summary>
		void Draw(PaintArgs p, Rectangle r, ShapeBasic shape, BevelStyle style, int thickness, Color color);
	}
}

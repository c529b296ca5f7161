using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Lays out and draws text in a rectangle.
	/// </summary>
	public interface ITextLayoutBase
	{
		void Draw(GraphicsAPI g, Font font, Brush brush, string text, Rectangle r);
	}
}

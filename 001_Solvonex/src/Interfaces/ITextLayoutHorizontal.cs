using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// A text layout that places text along a line and can tell the size the text needs.
	/// </summary>
	public interface ITextLayoutHorizontal : ITextLayoutBase
	{
		/// <summary>The size text takes in font, its margin included.</summary>
		Size GetRequiredSize(string text, Font font, GraphicsAPI g);
	}
}

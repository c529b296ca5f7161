using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Sizes and draws the title strip at the top of a panel.
	/// </summary>
	public interface IPanelTitle
	{
		/// <summary>The height of the strip: the margin above the text and the text line.</summary>
		int GetHeight(PaintArgs p);
		/// <summary>Draws the title, set in by marginEdge on both sides.</summary>
		void Draw(PaintArgs p, int marginEdge);
	}
}

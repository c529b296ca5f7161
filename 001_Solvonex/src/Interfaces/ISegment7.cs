using System.Drawing;
using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Measures and draws one character of a seven-segment display.
	/// </summary>
	public interface ISegment7
	{
		Size GetRequiredSize(Segment7Character c);
		void Draw(PaintArgs p, iRectangle r, Segment7Character c);
	}
}

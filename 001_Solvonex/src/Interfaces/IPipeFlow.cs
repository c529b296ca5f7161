using System.Drawing;
using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the flow markers of a pipe, moved along by the animation's frame.
	/// </summary>
	public interface IPipeFlow
	{
		/// <summary>
		/// Draws the markers pointing in direction; tubeColor is their colour when they follow the
		/// tube's colour.
		/// </summary>
		void Draw(PaintArgs p, Direction direction, Color tubeColor, IAnimation animation);
	}
}

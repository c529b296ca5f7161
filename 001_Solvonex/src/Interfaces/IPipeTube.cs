using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the tube of a pipe over the whole paint area.
	/// </summary>
	public interface IPipeTube
	{
		/// <summary>Draws the tube; direction is the way the flow runs.</summary>
		void Draw(PaintArgs p, Direction direction);
	}
}

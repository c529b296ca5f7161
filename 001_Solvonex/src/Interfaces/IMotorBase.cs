using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the base a motor stands on.
	/// </summary>
	public interface IMotorBase
	{
		/// <summary>Draws the base at the bottom of r.</summary>
		void Draw(PaintArgs p, iRectangle r);
	}
}

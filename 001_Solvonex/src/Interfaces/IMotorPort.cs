using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the pipe ports on the sides of a motor.
	/// </summary>
	public interface IMotorPort
	{
		/// <summary>Draws the shown ports at the sides of r.</summary>
		void Draw(PaintArgs p, iRectangle r);
	}
}

using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the fan of a motor, turned by the animation's frame.
	/// </summary>
	public interface IMotorFan
	{
		/// <summary>Draws the fan in the middle of r at the frame of animation.</summary>
		void Draw(PaintArgs p, iRectangle r, IAnimation animation);
	}
}

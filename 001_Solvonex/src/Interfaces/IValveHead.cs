using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the head of a valve.
	/// </summary>
	public interface IValveHead
	{
		/// <summary>
		/// Draws the head inside r in the colour of value, with its stem running down to the
		/// middle of the body face that lies faceOffset pixels high below r; down draws it pressed.
		/// </summary>
		void Draw(PaintArgs p, bool value, int faceOffset, bool down, Rectangle r);
	}
}

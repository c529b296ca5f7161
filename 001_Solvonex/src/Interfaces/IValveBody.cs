using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws the body of a valve.
	/// </summary>
	public interface IValveBody
	{
		/// <summary>Draws the body of valve inside r; mouseDown draws it pressed.</summary>
		void Draw(PaintArgs p, Solvonex.Instrumentation.Professional.Valve valve, bool mouseDown, Rectangle r);
	}
}

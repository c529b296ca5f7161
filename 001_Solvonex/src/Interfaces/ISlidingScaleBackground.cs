using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Paints the strip behind a sliding scale.
	/// </summary>
	public interface ISlidingScaleBackground
	{
		/// <summary>Paints the strip r.</summary>
		void Draw(PaintArgs p, Rectangle r);
	}
}

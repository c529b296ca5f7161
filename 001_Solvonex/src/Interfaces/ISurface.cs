using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Draws a surface over the whole paint area.
	/// </summary>
	public interface ISurface
	{
		void Draw(PaintArgs p);
	}
}

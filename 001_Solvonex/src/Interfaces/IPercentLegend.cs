using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Measures and draws the legend of a percent display for its items.
	/// </summary>
	public interface IPercentLegend
	{
		Size GetRequiredSize(PaintArgs p, PercentItemCollection items);
		void Draw(PaintArgs p, PercentItemCollection items, Rectangle r);
	}
}

using System.Drawing;

using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Lays out and draws a scale around a centre for its control. The control sets the range,
	/// centre and radius, then calls Generate, then Draw.
	/// </summary>
	public interface IScaleDisplayAngular
	{
		/// <summary>The range whose values and angles the scale shows.</summary>
		ScaleRangeAngular Range { set; }
		/// <summary>The centre of the scale.</summary>
		Point CenterPoint { get; set; }
		/// <summary>The radius inside the scale (the scale starts Margin beyond it).</summary>
		int Radius { set; }
		/// <summary>The radius of a disc drawn at the centre in the major tick colour; 0 draws none.</summary>
		int HubRadius { set; }
		/// <summary>Works out the ticks, labels and RequiredSize, measured on p's graphics.</summary>
		void Generate(PaintArgs p);
		/// <summary>Draws the scale laid out by the last Generate.</summary>
		void Draw(PaintArgs p);
		/// <summary>The size, centred on CenterPoint, that holds the circle of Radius and the whole scale laid out by the last Generate.</summary>
		Size RequiredSize { get; }
	}
}

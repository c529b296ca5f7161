using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Lays out and draws an upright linear scale for its control. The control sets the pixel
	/// ends (SetClipEnds, SetBoundsEnds) and the edge, then calls Generate, then Draw.
	/// </summary>
	public interface IScaleDisplayLinear
	{
		/// <summary>The range whose values the scale shows.</summary>
		ScaleRangeLinear Range { set; }
		/// <summary>Sets the top and bottom pixels that ticks and labels may take.</summary>
		void SetClipEnds(int top, int bottom);
		/// <summary>Sets the top and bottom pixels of the ends of the range (Max at top, Min at bottom, unless the range is reversed).</summary>
		void SetBoundsEnds(int top, int bottom);
		/// <summary>Works out the ticks and labels, measured on p's graphics.</summary>
		void Generate(PaintArgs p);
		/// <summary>The width the scale takes from its edge: ticks, text margin and labels (0 when not Visible).</summary>
		int MaxDepth { get; }
		/// <summary>The x of the edge the ticks start from.</summary>
		int EdgeRef { set; }
		/// <summary>Draws the scale laid out by the last Generate.</summary>
		void Draw(PaintArgs p);
		/// <summary>The values are angles: labels show them brought into 0 to 360.</summary>
		bool DegreeModeEnabled { set; }
		/// <summary>The range moves under a fixed window: ticks fill the clip ends and keep to their values as the range slides.</summary>
		bool SlidingScale { set; }
	}
}

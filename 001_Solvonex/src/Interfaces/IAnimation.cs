using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// The frame counter of an animation, as its owner sees it: the owner tells it how many frames
	/// there are and draws the current one.
	/// </summary>
	public interface IAnimation
	{
		/// <summary>How many frames the owner draws; 0 stops the stepping.</summary>
		int FrameCount { get; set; }
		/// <summary>The frame to draw, 0 to FrameCount - 1.</summary>
		int FrameNumber { get; set; }
		/// <summary>Whether the frames are stepping.</summary>
		bool On { get; }
		/// <summary>The order of the frames.</summary>
		FrameDirection Direction { get; }
	}
}

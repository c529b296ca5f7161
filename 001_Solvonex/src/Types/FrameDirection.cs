namespace Solvonex.Types
{
	/// <summary>
	/// The order in which an Animation steps through its frames.
	/// </summary>
	public enum FrameDirection
	{
		/// <summary>Frame numbers count up, from the last frame back to 0.</summary>
		Forward,
		/// <summary>Frame numbers count down, from 0 back to the last frame.</summary>
		Reverse
	}
}

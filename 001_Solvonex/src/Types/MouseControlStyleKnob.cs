namespace Solvonex.Types
{
	/// <summary>
	/// How the mouse turns a knob.
	/// </summary>
	public enum MouseControlStyleKnob
	{
		/// <summary>The value jumps to the point under the cursor.</summary>
		Pointer,
		/// <summary>The knob turns by as much as the cursor turns around its centre.</summary>
		DragToDestination
	}
}

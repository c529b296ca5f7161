namespace Solvonex.Types
{
	/// <summary>
	/// The look of a knob's pointer.
	/// </summary>
	public enum PointerStyleKnob
	{
		/// <summary>A flat round dot near the rim.</summary>
		Dot,
		/// <summary>A round dot near the rim, shaded as a hollow.</summary>
		DotSunken,
		/// <summary>A line from the centre to near the rim.</summary>
		Line
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// How the rim of a knob's body is shaded.
	/// </summary>
	public enum KnobBodyStyle
	{
		/// <summary>The rim is lit from the top left, so the knob stands out.</summary>
		Raised,
		/// <summary>The rim is lit from the bottom right, so the knob lies in a hollow.</summary>
		Sunken,
		/// <summary>The rim is one darker shade of the body colour.</summary>
		Flat
	}
}

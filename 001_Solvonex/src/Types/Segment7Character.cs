namespace Solvonex.Types
{
	/// <summary>
	/// The characters a seven-segment display draws.
	/// </summary>
	public enum Segment7Character
	{
		/// <summary>No segment lit.</summary>
		Blank,
		Digit0,
		Digit1,
		Digit2,
		Digit3,
		Digit4,
		Digit5,
		Digit6,
		Digit7,
		Digit8,
		Digit9,
		/// <summary>The middle segment.</summary>
		Dash,
		/// <summary>Two dots, a narrow character.</summary>
		Colon,
		/// <summary>A dot and a dot with a tail, a narrow character.</summary>
		Semicolon,
		/// <summary>A dot at the bottom, a narrow character.</summary>
		Period
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// The look of a bevel or bezel: a frame lit from the top left.
	/// </summary>
	public enum BevelStyle
	{
		/// <summary>A flat frame in one colour.</summary>
		Flat,
		/// <summary>A raised frame whose light fades into shadow from the top left to the bottom right.</summary>
		Standard,
		/// <summary>A sunken frame: shadow at the top left, light at the bottom right.</summary>
		Down,
		/// <summary>A ridge: the outer half raised, the inner half sunken.</summary>
		Bump,
		/// <summary>A raised frame in two tones, light on the top-left half and shadow on the bottom-right half.</summary>
		WINDOWRAISEDINNER
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// The look of a pipe's tube.
	/// </summary>
	public enum PipeTubeStyle
	{
		/// <summary>Shaded light along the middle and in the tube colour at both edges, as a round tube.</summary>
		Raised,
		/// <summary>One plain colour.</summary>
		Flat,
		/// <summary>The name Pipe gives its default, the round tube: the same as Raised.</summary>
		Cylinder = Raised
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// How the shares of a percent display are filled. The shaded style has one name for the bar
	/// and one for the pie.
	/// </summary>
	public enum PercentDisplayDrawStyle
	{
		/// <summary>Each share in its plain colour.</summary>
		Flat,
		/// <summary>Each share shaded from a darker tone of its colour (a bevel across a bar, a highlight at the rim of a pie).</summary>
		BevelVertical,
		/// <summary>Same as BevelVertical.</summary>
		Picture = BevelVertical
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// The shape of a tank's content.
	/// </summary>
	public enum PointerStyleTank
	{
		/// <summary>A straight upright bar.</summary>
		Bar,
		/// <summary>An irregular cut-out outline.</summary>
		CutOut1
	}
}

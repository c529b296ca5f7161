namespace Solvonex.Types
{
	/// <summary>
	/// The fill of a motor's ports.
	/// </summary>
	public enum MotorPortStyle
	{
		/// <summary>Shaded as a lit raised surface.</summary>
		Gradient,
		/// <summary>One plain colour.</summary>
		Flat
	}
}

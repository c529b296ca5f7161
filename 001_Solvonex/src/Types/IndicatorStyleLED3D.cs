namespace Solvonex.Types
{
	/// <summary>
	/// The depth look of an LED indicator.
	/// </summary>
	public enum IndicatorStyleLED3D
	{
		/// <summary>A flat LED filled with its state colour.</summary>
		Flat
	}
}

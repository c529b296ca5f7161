namespace Solvonex.Types
{
	/// <summary>
	/// How a clock shows the hour.
	/// </summary>
	public enum ClockHourStyle
	{
		/// <summary>1 to 12; hour 0 shows as 12 and hours after noon lose 12.</summary>
		Hour12,
		/// <summary>0 to 23.</summary>
		Hour24
	}
}

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Maps the values of an angular scale range to screen angles and back. Screen angles are in
	/// degrees as Math2 takes them: 0 along +x, growing clockwise.
	/// </summary>
	public interface IScaleRangeAngular
	{
		/// <summary>The screen angle of a value, Reverse applied; values outside the range lie beyond the ends.</summary>
		double ValueToAngle(double value);
		/// <summary>The value at a screen angle; an angle in the gap between the ends gives a value beyond the nearer end.</summary>
		double AngleToValue(double angle);
	}
}

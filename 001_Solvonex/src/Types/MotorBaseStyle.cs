namespace Solvonex.Types
{
	/// <summary>
	/// The look of the base a motor stands on.
	/// </summary>
	public enum MotorBaseStyle
	{
		/// <summary>A foot plate under the motor with a foot at each end.</summary>
		Feet
	}
}

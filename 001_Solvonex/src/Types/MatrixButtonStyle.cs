namespace Solvonex.Types
{
	/// <summary>
	/// How a MatrixButton acts when clicked.
	/// </summary>
	public enum MatrixButtonStyle
	{
		/// <summary>A momentary push button: a click raises Click.</summary>
		StandardButton,
		/// <summary>A toggle: a click flips Pushed and raises PushedChanged.</summary>
		ToggleButton
	}
}

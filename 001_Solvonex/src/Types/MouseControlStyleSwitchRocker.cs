namespace Solvonex.Types
{
	/// <summary>
	/// How the mouse works a rocker switch.
	/// </summary>
	public enum MouseControlStyleSwitchRocker
	{
		/// <summary>A click anywhere on the rocker toggles.</summary>
		ClickToToggle,
		/// <summary>Only a click on the raised half, the one the rocker would move to, toggles.</summary>
		ClickDestination
	}
}

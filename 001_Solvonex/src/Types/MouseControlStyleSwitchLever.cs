namespace Solvonex.Types
{
	/// <summary>
	/// How the mouse works a switch lever.
	/// </summary>
	public enum MouseControlStyleSwitchLever
	{
		/// <summary>A click on the lever or on the other half toggles.</summary>
		ClickToToggle,
		/// <summary>A click on the half the lever would move to toggles.</summary>
		ClickDestination,
		/// <summary>The lever is dragged to the other half.</summary>
		DragToDestination
	}
}

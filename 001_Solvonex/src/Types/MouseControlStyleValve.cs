namespace Solvonex.Types
{
	/// <summary>
	/// Where a click opens or closes a valve.
	/// </summary>
	public enum MouseControlStyleValve
	{
		/// <summary>Anywhere on the control.</summary>
		ClickAnywhere,
		/// <summary>On the head only.</summary>
		ClickHead,
		/// <summary>On the head or the body.</summary>
		ClickHeadAndBody
	}
}

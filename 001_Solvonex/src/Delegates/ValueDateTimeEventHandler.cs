using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Changing and Changed events of a ValueDateTime.
	/// </summary>
	public delegate void ValueDateTimeEventHandler(object sender, ValueDateTimeEventArgs e);
}

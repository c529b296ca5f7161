using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Changing and Changed events of a ValueString.
	/// </summary>
	public delegate void ValueStringEventHandler(object sender, ValueStringEventArgs e);
}

using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Changing and Changed events of a ValueBoolean.
	/// </summary>
	public delegate void ValueBooleanEventHandler(object sender, ValueBooleanEventArgs e);
}

using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Changing and Changed events of a ValueInteger.
	/// </summary>
	public delegate void ValueIntegerEventHandler(object sender, ValueIntegerEventArgs e);
}

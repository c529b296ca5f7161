using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Changing and Changed events of a ValueDouble.
	/// </summary>
	public delegate void ValueDoubleEventHandler(object sender, ValueDoubleEventArgs e);
}

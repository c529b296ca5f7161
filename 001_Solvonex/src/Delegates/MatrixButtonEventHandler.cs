using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Click and PushedChanged events of a MatrixButton; e.Button is the button.
	/// </summary>
	public delegate void MatrixButtonEventHandler(object sender, MatrixButtonEventArgs e);
}

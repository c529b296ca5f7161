using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Click and DoubleClick events of a MatrixLed; e.Led is the LED.
	/// </summary>
	public delegate void MatrixLedEventHandler(object sender, MatrixLedEventArgs e);
}

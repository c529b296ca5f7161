using Solvonex.Classes;

namespace Solvonex.Delegates
{
	/// <summary>
	/// Handles the Click and DoubleClick events of an LcdMatrixCharacter; e.Character is the character.
	/// </summary>
	public delegate void LcdMatrixCharacterEventHandler(object sender, LcdMatrixCharacterEventArgs e);
}

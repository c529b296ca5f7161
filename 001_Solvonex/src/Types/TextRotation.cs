namespace Solvonex.Types
{
	/// <summary>
	/// How the labels of a linear scale are turned.
	/// </summary>
	public enum TextRotation
	{
		/// <summary>Not turned: the text reads from left to right.</summary>
		Horizontal
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// Quarter-turn rotation of a control's painting, clockwise on screen.
	/// </summary>
	public enum RotationQuad
	{
		/// <summary>Not rotated.</summary>
		Rot0,
		/// <summary>Rotated 90 degrees.</summary>
		Rot90,
		/// <summary>Rotated 180 degrees.</summary>
		Rot180,
		/// <summary>Rotated 270 degrees.</summary>
		Rot270
	}
}

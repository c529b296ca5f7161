namespace Solvonex.Types
{
	/// <summary>
	/// How the labels of an angular scale are turned.
	/// </summary>
	public enum StringAlignmentAngular
	{
		/// <summary>Upright, whatever their place on the scale.</summary>
		Horizontal,
		/// <summary>Along the scale, their tops turned outward.</summary>
		Rotate,
		/// <summary>A quarter turn clockwise from Rotate: across the scale, reading toward the centre.</summary>
		RotateRigth
	}
}

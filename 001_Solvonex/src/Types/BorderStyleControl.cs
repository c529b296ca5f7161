namespace Solvonex.Types
{
	/// <summary>
	/// The look of a control's border.
	/// </summary>
	public enum BorderStyleControl
	{
		/// <summary>No border.</summary>
		None,
		/// <summary>A flat one-pixel line, level with the face.</summary>
		Flush,
		/// <summary>A two-pixel raised edge.</summary>
		Raised,
		/// <summary>A raised edge as thick as asked for, one pixel by default.</summary>
		RaisedThin,
		/// <summary>A sunken edge as thick as asked for, one pixel by default.</summary>
		RecessedThin,
		/// <summary>A frame of ThicknessDesired pixels whose sides slope outward, lit from the top left.</summary>
		Beveled,
		/// <summary>The same style as Beveled.</summary>
		Bevel = Beveled,
		/// <summary>A frame of ThicknessDesired pixels whose sides slope inward.</summary>
		Rectangular_In
	}
}

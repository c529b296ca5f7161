namespace Solvonex.Types
{
	/// <summary>
	/// The face of a raised part whose shade iColors.ToFaceColor picks. Top, Right, Bottom and
	/// Left are sides facing that way before rotation; Light and Shadow are the lit and the shaded
	/// face of a rocker; Flat is a face seen straight on.
	/// </summary>
	public enum FaceReference
	{
		/// <summary>Faces up.</summary>
		Top,
		/// <summary>Faces right.</summary>
		Right,
		/// <summary>Faces down.</summary>
		Bottom,
		/// <summary>Faces left.</summary>
		Left,
		/// <summary>The lit face; shaded like Top.</summary>
		Light,
		/// <summary>The shaded face; shaded like Bottom.</summary>
		Shadow,
		/// <summary>A face seen straight on.</summary>
		Flat
	}
}

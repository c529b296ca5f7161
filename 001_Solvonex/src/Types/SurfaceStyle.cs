namespace Solvonex.Types
{
	/// <summary>
	/// How a surface is drawn.
	/// </summary>
	public enum SurfaceStyle
	{
		/// <summary>A plain fill.</summary>
		None,
		/// <summary>Horizontal bands, lightest in the middle.</summary>
		Milled,
		/// <summary>Three stripes: light, base and dark.</summary>
		Nut
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// The number of ports a valve body shows.
	/// </summary>
	public enum ValvePortStyle
	{
		/// <summary>Two ports, left and right.</summary>
		Port2,
		/// <summary>Three ports: left, right and down.</summary>
		Port3
	}
}

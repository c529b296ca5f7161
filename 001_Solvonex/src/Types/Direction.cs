namespace Solvonex.Types
{
	/// <summary>
	/// The way a shape points or a flow runs. The underscored names are the same values under the
	/// spelling some callers use.
	/// </summary>
	public enum Direction
	{
		/// <summary>Towards the left.</summary>
		Left,
		/// <summary>Towards the right.</summary>
		Right,
		/// <summary>Upwards.</summary>
		Up,
		/// <summary>Downwards.</summary>
		Down,
		/// <summary>Same as Left.</summary>
		_Left = Left,
		/// <summary>Same as Right.</summary>
		_Right = Right,
		/// <summary>Same as Down.</summary>
		_Down = Down
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// The way a stepper is moving its value. Null, Increment and Decrement are the same values
	/// under the spelling some callers use.
	/// </summary>
	public enum DirectionState
	{
		/// <summary>Not stepping.</summary>
		None,
		/// <summary>Stepping the value up.</summary>
		Increasing,
		/// <summary>Stepping the value down.</summary>
		Decreasing,
		/// <summary>Same as None.</summary>
		Null = None,
		/// <summary>Same as Increasing.</summary>
		Increment = Increasing,
		/// <summary>Same as Decreasing.</summary>
		Decrement = Decreasing
	}
}

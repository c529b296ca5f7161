namespace Solvonex.Types
{
	/// <summary>
	/// The shape of the flow markers in a pipe.
	/// </summary>
	public enum IndicatorPipeStyle
	{
		/// <summary>A round dot.</summary>
		Circle,
		/// <summary>A triangle pointing the way of the flow.</summary>
		Triangle,
		/// <summary>A square.</summary>
		Square,
		/// <summary>A diamond.</summary>
		Diamond
	}
}

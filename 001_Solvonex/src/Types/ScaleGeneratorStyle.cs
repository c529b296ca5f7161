namespace Solvonex.Types
{
	/// <summary>
	/// How a scale display places its major ticks: by a round increment that leaves room for the
	/// labels (GeneratorAuto), or by a fixed number of them (GeneratorFixed).
	/// </summary>
	public enum ScaleGeneratorStyle
	{
		/// <summary>A round increment (1, 2 or 5 times a power of ten, or a multiple of the desired increment) whose labels do not crowd.</summary>
		Auto,
		/// <summary>Same as Auto.</summary>
		Automatic = Auto,
		/// <summary>MajorCount major ticks spread evenly over the range.</summary>
		Fixed
	}
}

namespace Solvonex.Types
{
	/// <summary>
	/// What kind of text TextFormatDouble makes of a number. Several names stand for one kind;
	/// those are the same value under the spelling some callers use.
	/// </summary>
	public enum TextFormatDoubleStyle
	{
		/// <summary>A plain number, never with an exponent ("12345.6").</summary>
		NoScientific,
		/// <summary>A number with an exponent ("1.23E+004").</summary>
		Scientific,
		/// <summary>The number is a date and time (an OLE Automation date, days since 30 December 1899) shown by DateTimeFormat.</summary>
		Time,
		/// <summary>Same as NoScientific.</summary>
		Double = NoScientific,
		/// <summary>Same as NoScientific.</summary>
		Floating = NoScientific,
		/// <summary>Same as NoScientific.</summary>
		Numerical = NoScientific,
		/// <summary>Same as Time.</summary>
		d_TIME_TT_FF = Time
	}
}

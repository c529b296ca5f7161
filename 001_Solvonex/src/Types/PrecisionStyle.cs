namespace Solvonex.Types
{
	/// <summary>
	/// How TextFormatDouble reads its Precision. Several names stand for one way; those are the
	/// same value under the spelling some callers use.
	/// </summary>
	public enum PrecisionStyle
	{
		/// <summary>Precision is the number of decimal places, always shown (2 gives "3.10").</summary>
		FixedDecimalPoints,
		/// <summary>Precision is the number of significant digits (3 gives "3.14" and "314"); whole digits are never dropped.</summary>
		SignificantDigits,
		/// <summary>Precision is the most decimal places shown; trailing zeros are left off (2 gives "3.1" and "3").</summary>
		Automatic,
		/// <summary>Same as FixedDecimalPoints.</summary>
		Fixed = FixedDecimalPoints,
		/// <summary>Same as FixedDecimalPoints.</summary>
		FixedPlaces = FixedDecimalPoints,
		/// <summary>Same as SignificantDigits.</summary>
		Precision = SignificantDigits,
		/// <summary>Same as SignificantDigits.</summary>
		Digits = SignificantDigits,
		/// <summary>Same as SignificantDigits.</summary>
		NumberOfDigits = SignificantDigits,
		/// <summary>Same as Automatic.</summary>
		Limit = Automatic
	}
}

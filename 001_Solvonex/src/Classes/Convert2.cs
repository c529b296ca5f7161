using System.Globalization;

namespace Solvonex.Classes
{
	/// <summary>
	/// Conversions for display text.
	/// </summary>
	public static class Convert2
	{
		/// <summary>The decimal digits of value, independent of the culture.</summary>
		public static string ToString(int value)
		{
			return value.ToString(CultureInfo.InvariantCulture);
		}
	}
}

namespace Solvonex.Classes
{
	/// <summary>
	/// General-purpose functions. Callers use only GPFunctions.Equals(a, b), which is
	/// object.Equals(object, object).
	/// </summary>
	public static class GPFunctions
	{
	}
}

namespace Solvonex.Interfaces
{
	/// <summary>
	/// A sub-object of a control: it keeps the defaults its properties were given and can tell
	/// whether any of them changed since.
	/// </summary>
	public interface ISubClassBase
	{
		/// <summary>Returns true when a property of the object, or of one of its sub-objects, differs from its default.</summary>
		bool ShouldSerialize();
		/// <summary>Sets every property of the object, and of its sub-objects, back to its default.</summary>
		void ResetToDefault();
	}
}

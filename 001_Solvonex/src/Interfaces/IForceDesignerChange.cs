namespace Solvonex.Interfaces
{
	/// <summary>
	/// Told by the editor window after OK, so that a designer can mark its component changed when
	/// the edits went to sub-objects the designer host does not watch.
	/// </summary>
	public interface IForceDesignerChange
	{
		void ForceChange();
	}
}

namespace Solvonex.Interfaces
{
	/// <summary>
	/// A collection whose items stand in a matrix; an item asks it for its row and column.
	/// </summary>
	public interface IMatrixCollection
	{
		/// <summary>
		/// The row of instance in the matrix.
		/// </summary>
		int GetRowIndex(object instance);

		/// <summary>
		/// The column of instance in the matrix.
		/// </summary>
		int GetColIndex(object instance);
	}
}

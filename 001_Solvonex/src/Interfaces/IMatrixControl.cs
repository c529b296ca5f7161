namespace Solvonex.Interfaces
{
	/// <summary>
	/// A control that lays its items out as a matrix; its collections read the column count from
	/// it to give each item its row and column.
	/// </summary>
	public interface IMatrixControl
	{
		/// <summary>
		/// The number of columns of the matrix.
		/// </summary>
		int ColCount { get; }
	}
}

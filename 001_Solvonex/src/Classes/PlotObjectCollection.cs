using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// A collection of one kind of plot object, owned by the plot.
	/// </summary>
	public class PlotObjectCollection<T> : CollectionBase where T : PlotObject
	{
		#region Constructor
		public PlotObjectCollection(IComponentBase componentBase)
			: base(componentBase)
		{
		}
		#endregion

		#region Properties
		public T this[int index]
		{
			get { return (T)List[index]; }
			set { List[index] = value; }
		}
		#endregion

		#region Methods
		public int Add(T value)
		{
			return List.Add(value);
		}
		#endregion
	}
}

namespace Solvonex.Interfaces
{
	/// <summary>
	/// The control that owns sub-objects and collections; collections are given it as their owner.
	/// </summary>
	public interface IComponentBase
	{
	}
}

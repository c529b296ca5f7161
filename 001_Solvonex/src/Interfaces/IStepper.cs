using Solvonex.Types;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// Starts and stops the stepping of a value while a switch is held.
	/// </summary>
	public interface IStepper
	{
		/// <summary>Takes one step in direction and, with the repeater on, keeps stepping.</summary>
		void StartStep(DirectionState direction);
		/// <summary>Ends the stepping.</summary>
		void StopStep(DirectionState direction);
	}
}

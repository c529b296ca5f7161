using System;

namespace Solvonex.Classes
{
	/// <summary>
	/// Carries the value of a ValueDateTime to its Changing (the value about to be set) and Changed
	/// (the value just set) handlers.
	/// </summary>
	public class ValueDateTimeEventArgs : EventArgs
	{
		private DateTime m_Value;

		public ValueDateTimeEventArgs(DateTime value)
		{
			m_Value = value;
		}

		/// <summary>
		/// The value being set (Changing) or set (Changed).
		/// </summary>
		public DateTime Value
		{
			get { return m_Value; }
		}
	}
}

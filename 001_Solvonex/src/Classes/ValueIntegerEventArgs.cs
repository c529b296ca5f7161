using System;

namespace Solvonex.Classes
{
	/// <summary>
	/// Carries the value of a ValueInteger to its Changing (the value about to be set) and Changed
	/// (the value just set) handlers.
	/// </summary>
	public class ValueIntegerEventArgs : EventArgs
	{
		private int m_Value;

		public ValueIntegerEventArgs(int value)
		{
			m_Value = value;
		}

		/// <summary>
		/// The value being set (Changing) or set (Changed).
		/// </summary>
		public int Value
		{
			get { return m_Value; }
		}
	}
}

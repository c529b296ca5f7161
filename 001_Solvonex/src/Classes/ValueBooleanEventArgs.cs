using System;

namespace Solvonex.Classes
{
	/// <summary>
	/// Carries the value of a ValueBoolean to its Changing (the value about to be set) and Changed
	/// (the value just set) handlers.
	/// </summary>
	public class ValueBooleanEventArgs : EventArgs
	{
		private bool m_Value;

		public ValueBooleanEventArgs(bool value)
		{
			m_Value = value;
		}

		/// <summary>
		/// The value being set (Changing) or set (Changed).
		/// </summary>
		public bool Value
		{
			get { return m_Value; }
		}
	}
}

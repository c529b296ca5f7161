using System;

namespace Solvonex.Classes
{
	/// <summary>
	/// Carries the value of a ValueDouble to its Changing (the value about to be set) and Changed
	/// (the value just set) handlers.
	/// </summary>
	public class ValueDoubleEventArgs : EventArgs
	{
		private double m_Value;

		public ValueDoubleEventArgs(double value)
		{
			m_Value = value;
		}

		/// <summary>
		/// The value being set (Changing) or set (Changed).
		/// </summary>
		public double Value
		{
			get { return m_Value; }
		}
	}
}

/*
 * Carries the clicked MatrixLed; RowIndex and ColIndex are read from the LED at each access, not
 * stored.
 */
using System;
using Solvonex.Delegates;

namespace Solvonex.Classes 
{
	public class MatrixLedEventArgs : System.EventArgs
	{
		MatrixLed m_Led;
		public MatrixLedEventArgs(MatrixLed led)
		{
			m_Led = led;
		}
		public MatrixLed Led
		{
			get { return m_Led; }
		}
		public int RowIndex { get { return m_Led.RowIndex; } }
		public int ColIndex { get { return m_Led.ColIndex; } }
	}
}

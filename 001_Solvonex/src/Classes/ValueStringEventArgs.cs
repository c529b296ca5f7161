using System;

namespace Solvonex.Classes
{
	/// <summary>
	/// Carries the value of a ValueString to its Changing (the value about to be set) and Changed
	/// (the value just set) handlers.
	/// </summary>
	public class ValueStringEventArgs : EventArgs
	{
		private string m_Value;

		public ValueStringEventArgs(string value)
		{
			m_Value = value;
		}

		/// <summary>
		/// The value being set (Changing) or set (Changed).
		/// </summary>
		public string Value
		{
			get { return m_Value; }
		}
	}
}

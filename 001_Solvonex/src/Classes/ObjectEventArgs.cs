using System;

namespace Solvonex.Classes
{
	/// <summary>
	/// Names the item that was added to or removed from a collection.
	/// </summary>
	public class ObjectEventArgs : EventArgs
	{
		private object m_Object;

		public ObjectEventArgs(object value)
		{
			m_Object = value;
		}

		/// <summary>
		/// The item added or removed.
		/// </summary>
		public object Object
		{
			get { return m_Object; }
		}
	}
}

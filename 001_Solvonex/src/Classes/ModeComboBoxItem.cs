using System;
using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// One choice of a ModeComboBox: the text shown in the list and the number the box reports as
	/// its value while this item is selected.
	/// </summary>
	public class ModeComboBoxItem
	{
		private string m_Text = "";
		private int    m_Value;

		/// <summary>
		/// The text shown in the list.
		/// </summary>
		[Category("Solvonex")]
		[Description("The text shown in the list.")]
		public string Text
		{
			get { return m_Text; }
			set { m_Text = value; }
		}

		/// <summary>
		/// The number reported by the box's Value while this item is selected.
		/// </summary>
		[Category("Solvonex")]
		[Description("The number reported by the box's Value while this item is selected.")]
		[DefaultValue(0)]
		public int Value
		{
			get { return m_Value; }
			set { m_Value = value; }
		}

		/// <summary>
		/// The list shows an item by this text.
		/// </summary>
		public override string ToString()
		{
			return m_Text;
		}
	}
}

using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// One tick worked out by a scale display's generator: its value, the kind of tick (the
	/// display's TickMinor, TickMid or TickMajor) and, for a labelled tick, its text and size.
	/// </summary>
	internal class ScaleTickItem
	{
		#region Fields
		private double m_Value;
		private ScaleTick m_Tick;
		private string m_Text;
		private Size m_TextSize;
		#endregion

		#region Constructor
		internal ScaleTickItem(double value, ScaleTick tick)
		{
			m_Value = value;
			m_Tick = tick;
		}
		#endregion

		#region Properties
		/// <summary>The value the tick marks.</summary>
		internal double Value { get { return m_Value; } }

		/// <summary>The kind of tick: TickMinor, TickMid or TickMajor of the display.</summary>
		internal ScaleTick Tick { get { return m_Tick; } }

		/// <summary>The tick as a labelled kind (TickMid or TickMajor), or null for a minor tick.</summary>
		internal ScaleTickLabel Label { get { return m_Tick as ScaleTickLabel; } }

		/// <summary>The label, or null when the tick has none.</summary>
		internal string Text
		{
			get { return m_Text; }
			set { m_Text = value; }
		}

		/// <summary>The measured size of Text.</summary>
		internal Size TextSize
		{
			get { return m_TextSize; }
			set { m_TextSize = value; }
		}
		#endregion
	}
}

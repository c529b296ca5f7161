using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Layout of drawn text: alignment across and along the line, and whether text is measured
	/// and drawn typographically (without the extra padding of the default layout).
	/// GraphicsAPI turns it into a StringFormat for drawing.
	/// </summary>
	public class DrawStringFormat
	{
		#region Fields
		private StringAlignment m_Alignment = StringAlignment.Near;
		private StringAlignment m_LineAlignment = StringAlignment.Near;
		private bool m_Typographic;
		#endregion

		#region Constructor
		/// <summary>A default layout: near alignment in both directions.</summary>
		public DrawStringFormat()
		{
		}
		#endregion

		#region Static
		/// <summary>A new default layout; callers may change it.</summary>
		public static DrawStringFormat GenericDefault
		{
			get { return new DrawStringFormat(); }
		}

		/// <summary>A new typographic layout; callers may change it.</summary>
		public static DrawStringFormat GenericTypographic
		{
			get
			{
				DrawStringFormat f = new DrawStringFormat();
				f.m_Typographic = true;
				return f;
			}
		}
		#endregion

		#region Properties
		/// <summary>Alignment along the line (horizontal for normal text).</summary>
		public StringAlignment Alignment
		{
			get { return m_Alignment; }
			set { m_Alignment = value; }
		}

		/// <summary>Alignment across the line (vertical for normal text).</summary>
		public StringAlignment LineAlignment
		{
			get { return m_LineAlignment; }
			set { m_LineAlignment = value; }
		}
		#endregion

		#region Methods
		/// <summary>A new StringFormat with this layout; the caller disposes it.</summary>
		public StringFormat ToStringFormat()
		{
			StringFormat f = m_Typographic
				? (StringFormat)StringFormat.GenericTypographic.Clone()
				: (StringFormat)StringFormat.GenericDefault.Clone();
			f.Alignment = m_Alignment;
			f.LineAlignment = m_LineAlignment;
			return f;
		}
		#endregion
	}
}

using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// A rectangle that painting code passes around and moves step by step. It is a class, so a
	/// method that moves it moves the caller's instance. Setting Left or Top moves the rectangle
	/// and keeps its size, as with System.Drawing.Rectangle.
	/// </summary>
	public class iRectangle
	{
		#region Fields
		private int m_Left;
		private int m_Top;
		private int m_Width;
		private int m_Height;
		#endregion

		#region Constructors
		/// <summary>An empty rectangle at 0, 0.</summary>
		public iRectangle()
		{
		}

		/// <summary>A rectangle with the bounds of r.</summary>
		public iRectangle(Rectangle r)
		{
			m_Left = r.Left;
			m_Top = r.Top;
			m_Width = r.Width;
			m_Height = r.Height;
		}
		#endregion

		#region Properties
		/// <summary>The left edge.</summary>
		public int Left { get { return m_Left; } set { m_Left = value; } }

		/// <summary>The top edge.</summary>
		public int Top { get { return m_Top; } set { m_Top = value; } }

		/// <summary>The width.</summary>
		public int Width { get { return m_Width; } set { m_Width = value; } }

		/// <summary>The height.</summary>
		public int Height { get { return m_Height; } set { m_Height = value; } }

		/// <summary>Left + Width, the first column past the rectangle.</summary>
		public int Right { get { return m_Left + m_Width; } }

		/// <summary>Top + Height, the first row below the rectangle.</summary>
		public int Bottom { get { return m_Top + m_Height; } }

		/// <summary>The horizontal centre, Left + Width / 2.</summary>
		public int CenterX { get { return m_Left + m_Width / 2; } }

		/// <summary>The vertical centre, Top + Height / 2.</summary>
		public int CenterY { get { return m_Top + m_Height / 2; } }

		/// <summary>The bounds as a System.Drawing.Rectangle.</summary>
		public Rectangle Rectangle { get { return new Rectangle(m_Left, m_Top, m_Width, m_Height); } }
		#endregion

		#region Methods
		/// <summary>Moves the rectangle dx pixels to the right.</summary>
		public void OffsetX(int dx)
		{
			m_Left += dx;
		}

		/// <summary>Moves the rectangle dy pixels down.</summary>
		public void OffsetY(int dy)
		{
			m_Top += dy;
		}

		/// <summary>The rectangle from the edges left, top, right and bottom.</summary>
		public static Rectangle FromLTRB(int left, int top, int right, int bottom)
		{
			return Rectangle.FromLTRB(left, top, right, bottom);
		}

		/// <summary>
		/// r one pixel narrower and lower, so a pen of width 1 drawing it stays inside r.
		/// </summary>
		public static Rectangle ToPenRectangle(Rectangle r)
		{
			return new Rectangle(r.Left, r.Top, r.Width - 1, r.Height - 1);
		}
		#endregion
	}
}

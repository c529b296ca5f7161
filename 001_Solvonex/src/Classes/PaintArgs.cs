using System.Drawing;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// What a paint or measure pass works with: the drawing surface, the rectangle to draw in,
	/// the background colour and the rotation the control is painted with.
	/// </summary>
	public class PaintArgs
	{
		#region Fields
		private GraphicsAPI m_Graphics;
		private Rectangle m_DrawRectangle;
		private Color m_BackColor;
		private RotationQuad m_Rotation;
		#endregion

		#region Constructor
		/// <summary>Paint arguments for drawing on g inside drawRectangle.</summary>
		public PaintArgs(Graphics g, Rectangle drawRectangle, Color backColor)
		{
			m_Graphics = new GraphicsAPI(g);
			m_DrawRectangle = drawRectangle;
			m_BackColor = backColor;
		}
		#endregion

		#region Properties
		/// <summary>The drawing surface.</summary>
		public GraphicsAPI Graphics { get { return m_Graphics; } }

		/// <summary>The rectangle to draw in.</summary>
		public Rectangle DrawRectangle { get { return m_DrawRectangle; } }

		/// <summary>
		/// DrawRectangle one pixel narrower and lower, so an outline drawn with a pen of width 1
		/// stays inside the filled area.
		/// </summary>
		public Rectangle PenRectangle { get { return iRectangle.ToPenRectangle(m_DrawRectangle); } }

		/// <summary>The background colour behind the drawing.</summary>
		public Color BackColor { get { return m_BackColor; } }

		/// <summary>The rotation the control is painted with; the control sets it.</summary>
		public RotationQuad Rotation
		{
			get { return m_Rotation; }
			internal set { m_Rotation = value; }
		}

		/// <summary>Rotation in degrees, clockwise on screen: 0, 90, 180 or 270.</summary>
		public float RotationAngle { get { return 90f * (int)m_Rotation; } }

		/// <summary>Left edge of DrawRectangle.</summary>
		public int Left { get { return m_DrawRectangle.Left; } }

		/// <summary>Top edge of DrawRectangle.</summary>
		public int Top { get { return m_DrawRectangle.Top; } }

		/// <summary>Right edge of DrawRectangle (Left + Width).</summary>
		public int Right { get { return m_DrawRectangle.Right; } }

		/// <summary>Bottom edge of DrawRectangle (Top + Height).</summary>
		public int Bottom { get { return m_DrawRectangle.Bottom; } }

		/// <summary>Width of DrawRectangle.</summary>
		public int Width { get { return m_DrawRectangle.Width; } }

		/// <summary>Height of DrawRectangle.</summary>
		public int Height { get { return m_DrawRectangle.Height; } }

		/// <summary>Half the width, rounded down.</summary>
		public int WidthHalf { get { return m_DrawRectangle.Width / 2; } }

		/// <summary>Horizontal centre, Left + Width / 2.</summary>
		public int CenterX { get { return m_DrawRectangle.Left + m_DrawRectangle.Width / 2; } }

		/// <summary>Vertical centre, Top + Height / 2.</summary>
		public int CenterY { get { return m_DrawRectangle.Top + m_DrawRectangle.Height / 2; } }

		/// <summary>The centre point.</summary>
		public Point CenterPoint { get { return new Point(CenterX, CenterY); } }
		#endregion
	}
}

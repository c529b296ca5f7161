using System.Drawing;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Shades derived from a base colour, and the face colours of raised parts. Light falls from
	/// the top left of the screen. The face colours are shared settings: painting code sets
	/// FaceColorLight, FaceColorDark and FaceColorFlat before it calls ToFaceColor.
	/// </summary>
	public static class iColors
	{
		#region Fields
		private static Color m_FaceColorLight = SystemColors.ControlLightLight;
		private static Color m_FaceColorDark = SystemColors.ControlDarkDark;
		private static Color m_FaceColorFlat = SystemColors.Control;
		#endregion

		#region Face colours
		/// <summary>Colour of a face turned towards the light.</summary>
		public static Color FaceColorLight
		{
			get { return m_FaceColorLight; }
			set { m_FaceColorLight = value; }
		}

		/// <summary>Colour of a face turned away from the light.</summary>
		public static Color FaceColorDark
		{
			get { return m_FaceColorDark; }
			set { m_FaceColorDark = value; }
		}

		/// <summary>Colour of a face seen straight on.</summary>
		public static Color FaceColorFlat
		{
			get { return m_FaceColorFlat; }
			set { m_FaceColorFlat = value; }
		}

		/// <summary>
		/// The colour of a face of a raised part drawn with the given rotation. The face is named
		/// as it lies before rotation (Light as Top, Shadow as Bottom); the rotation turns it
		/// clockwise on screen, and a face then facing up or left is light, one facing down or
		/// right is dark. A down (pressed) part swaps light and dark. Flat is always
		/// FaceColorFlat.
		/// </summary>
		public static Color ToFaceColor(FaceReference face, RotationQuad rotation, bool down)
		{
			if (face == FaceReference.Flat) return m_FaceColorFlat;

			// Sides numbered clockwise: Top 0, Right 1, Bottom 2, Left 3.
			int side;
			switch (face)
			{
				case FaceReference.Top:
				case FaceReference.Light: side = 0; break;
				case FaceReference.Right: side = 1; break;
				case FaceReference.Bottom:
				case FaceReference.Shadow: side = 2; break;
				default: side = 3; break;
			}
			int screenSide = (side + (int)rotation) % 4;
			bool lit = (screenSide == 0 || screenSide == 3);
			if (down) lit = !lit;
			return lit ? m_FaceColorLight : m_FaceColorDark;
		}
		#endregion

		#region Shades
		/// <summary>c a quarter of the way to black.</summary>
		public static Color Darken1(Color c) { return Blend(c, Color.Black, 0.25); }

		/// <summary>c 45 % of the way to black.</summary>
		public static Color Darken2(Color c) { return Blend(c, Color.Black, 0.45); }

		/// <summary>c 65 % of the way to black.</summary>
		public static Color Darken3(Color c) { return Blend(c, Color.Black, 0.65); }

		/// <summary>c 40 % of the way to white.</summary>
		public static Color Lighten2(Color c) { return Blend(c, Color.White, 0.40); }

		/// <summary>c 60 % of the way to white.</summary>
		public static Color Lighten3(Color c) { return Blend(c, Color.White, 0.60); }

		/// <summary>A highlight of c: half way to white.</summary>
		public static Color ToBright(Color c) { return Blend(c, Color.White, 0.50); }

		/// <summary>The strongest highlight of c, where light hits a corner: 75 % of the way to white.</summary>
		public static Color ToCornerHighlight(Color c) { return Blend(c, Color.White, 0.75); }

		/// <summary>The shadow of c in a corner away from the light: half way to black.</summary>
		public static Color ToCornerShadow(Color c) { return Blend(c, Color.Black, 0.50); }

		/// <summary>The dim colour of a lamp that lights in c when it is off: 60 % of the way to black.</summary>
		public static Color ToOffColor(Color c) { return Blend(c, Color.Black, 0.60); }

		/// <summary>c moved the fraction amount towards target; alpha is kept.</summary>
		private static Color Blend(Color c, Color target, double amount)
		{
			return Color.FromArgb(c.A,
				(int)(c.R + (target.R - c.R) * amount + 0.5),
				(int)(c.G + (target.G - c.G) * amount + 0.5),
				(int)(c.B + (target.B - c.B) * amount + 0.5));
		}
		#endregion
	}
}

using System.Drawing;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	///   The drawing half of MotorBase.
	/// </summary>
	public partial class MotorBase
	{
		// METHODS
		// *
		/// <summary>
		///   Draws the base under the motor's housing, whose ring spans the middle 3/5 of r (see
		///   MotorFan): a saddle from the bottom of the ring down to a foot plate across the
		///   bottom of r, with a foot under each end of the plate. For an 80 px square the saddle
		///   is 32 px wide from 60 to 68, the plate 64 px wide from 68 to 76 and the feet 8 px
		///   wide from 76 to 80.
		/// </summary>
		private void Draw(PaintArgs p, iRectangle r) // Draw
		{
			if (!Visible) return;
			if (Style != MotorBaseStyle.Feet) return;

			int plateTop = r.Bottom - r.Height * 3 / 20;
			int feetTop = r.Bottom - r.Height / 20;
			int footWidth = r.Width / 10;
			Rectangle saddle = Rectangle.FromLTRB(r.CenterX - r.Width / 5, r.Top + r.Height * 3 / 4, r.CenterX + r.Width / 5, plateTop);
			Rectangle plate = Rectangle.FromLTRB(r.Left + r.Width / 10, plateTop, r.Right - r.Width / 10, feetTop);

			DrawBlock(p, saddle);
			DrawBlock(p, plate);
			DrawBlock(p, Rectangle.FromLTRB(plate.Left, feetTop, plate.Left + footWidth, r.Bottom));
			DrawBlock(p, Rectangle.FromLTRB(plate.Right - footWidth, feetTop, plate.Right, r.Bottom));
		} // Draw
		// *
		/// <summary>
		///   Fills a part of the base in Color, shaded and edged like the motor's ports: lit at
		///   the left and top, dark at the right and bottom.
		/// </summary>
		private void DrawBlock(PaintArgs p, Rectangle r) // DrawBlock
		{
			if ((r.Width <= 0) || (r.Height <= 0)) return;
			p.Graphics.FillSurface3D(r, iColors.Lighten3(Color), iColors.Darken2(Color), false);
			int right = r.Right - 1;
			int bottom = r.Bottom - 1;
			p.Graphics.DrawLine(p.Graphics.Pen(Color.White), r.Left, bottom, r.Left, r.Top);
			p.Graphics.DrawLine(p.Graphics.Pen(Color.White), r.Left, r.Top, right, r.Top);
			p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), right, r.Top, right, bottom);
			p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), right, bottom, r.Left, bottom);
		} // DrawBlock
	} // MotorBase
} // Solvonex.Classes

using System;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional
{
	public partial class SwitchLever
	{
		#region Halves
		/// <summary>
		/// Splits r into the half the lever points into, m_SwitchRect, and the other half,
		/// m_SwitchDestRect, which the mouse code tests.
		/// </summary>
		private void SetHalves(Rectangle r)
		{
			Rectangle upper = Rectangle.FromLTRB(r.Left, r.Top, r.Right, r.Top + r.Height / 2);
			Rectangle lower = Rectangle.FromLTRB(r.Left, upper.Bottom, r.Right, r.Bottom);
			m_SwitchRect = Value.AsBoolean ? upper : lower;
			m_SwitchDestRect = Value.AsBoolean ? lower : upper;
		}

		/// <summary>
		/// The halves follow the value as soon as it changes, not at the next paint, so one drag
		/// toggles it once.
		/// </summary>
		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			if (sender == Value) SetHalves(Rectangle.Union(m_SwitchRect, m_SwitchDestRect));
			base.PropertyChangedHook(sender, propertyName);
		}
		#endregion

		#region DoPaint
		/// <summary>
		/// Draws a square base plate with a round bushing in the middle, and the lever standing out
		/// of it: up while Value is true, down while it is false. While pressed the lever is drawn
		/// lighter.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			bool on = Value.AsBoolean;
			SetHalves(p.DrawRectangle);

			p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
			iColors.FaceColorLight = iColors.Lighten3(Switch.ColorBase);
			iColors.FaceColorDark = iColors.Darken2(Switch.ColorBase);

			// Base plate, as wide as the control and square, with raised edges.
			int side = Math.Min(p.Width, p.Height);
			Rectangle plate = new Rectangle(p.CenterX - side / 2, p.CenterY - side / 2, side, side);
			p.Graphics.FillRectangle(p.Graphics.Brush(Switch.ColorBase), plate);
			Rectangle e = iRectangle.ToPenRectangle(plate);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Top, p.Rotation, false)), e.Left, e.Top, e.Right, e.Top);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, false)), e.Left, e.Top, e.Left, e.Bottom);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Bottom, p.Rotation, false)), e.Left, e.Bottom, e.Right, e.Bottom);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, false)), e.Right, e.Top, e.Right, e.Bottom);

			// Bushing the lever comes out of.
			int bushing = Math.Max(4, side * 3 / 5);
			Rectangle ring = new Rectangle(p.CenterX - bushing / 2, p.CenterY - bushing / 2, bushing, bushing);
			p.Graphics.FillEllipse(p.Graphics.Brush(iColors.Darken1(Switch.ColorBase)), ring);
			p.Graphics.DrawEllipse(p.Graphics.Pen(iColors.Darken3(Switch.ColorBase)), ring);

			// Lever: widening from the bushing to a round knob at the end.
			Color lever = IsDown ? iColors.Lighten2(Switch.ColorLever) : Switch.ColorLever;
			int knob = Math.Max(4, p.Width / 2);
			int root = Math.Max(2, p.Width / 5);
			int end = Math.Max(3, p.Width / 3);
			int knobY = on ? p.Top + 1 : p.Bottom - 1 - knob;
			int endY = knobY + knob / 2;
			Point[] shaft = new Point[]
			{
				new Point(p.CenterX - root / 2, p.CenterY),
				new Point(p.CenterX - end / 2, endY),
				new Point(p.CenterX + end / 2, endY),
				new Point(p.CenterX + root / 2, p.CenterY)
			};
			Pen outline = p.Graphics.Pen(iColors.Darken3(lever));
			p.Graphics.FillPolygon(p.Graphics.Brush(lever), shaft);
			p.Graphics.DrawLine(outline, shaft[0], shaft[1]);
			p.Graphics.DrawLine(outline, shaft[2], shaft[3]);
			Rectangle ball = new Rectangle(p.CenterX - knob / 2, knobY, knob, knob);
			p.Graphics.FillEllipse(p.Graphics.Brush(lever), ball);
			p.Graphics.DrawEllipse(outline, ball);
			Rectangle shine = new Rectangle(ball.Left + knob / 4, ball.Top + knob / 5, knob / 3, knob / 3);
			p.Graphics.FillEllipse(p.Graphics.Brush(iColors.Lighten3(lever)), shine);

			if (UIControl.FocusRectangleShow && Focused)
			{
				p.Graphics.DrawFocusRectangle(p.PenRectangle, BackColor);
			}
		}
		#endregion
	}
}

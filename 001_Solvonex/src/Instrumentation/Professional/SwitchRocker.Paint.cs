using System;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional
{
	public partial class SwitchRocker
	{
		#region DoPaint
		/// <summary>
		/// Draws the rocker inside its outline, laid out like the pressed three-way rocker: while
		/// Value is true the upper half (m_IncRect) is pressed in and drawn flat, the lower half
		/// (m_DecRect) stands out, and below it lies the 6-pixel band m_ShadowRect; while false it
		/// is the mirror, with the band above the upper half. The bevel frames the rocker, and the
		/// indicator (m_IndicatorRect) sits at the top of the upper half in its active or inactive
		/// colour. These rectangles are the hit areas the mouse code tests.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			const int BarHalf = 3;

			Outline.Draw(p, p.DrawRectangle);
			iColors.FaceColorLight = iColors.Lighten3(Switch.Color);
			iColors.FaceColorDark = iColors.Darken2(Switch.Color);
			iColors.FaceColorFlat = Switch.Color;

			if (Value.AsBoolean)
			{
				m_IncRect = Rectangle.FromLTRB(p.Left, p.Top, p.Right + 1, p.CenterY);
				m_DecRect = Rectangle.FromLTRB(p.Left, p.CenterY, p.Right + 1, p.Bottom + 1 - (2 * BarHalf));
				m_ShadowRect = Rectangle.FromLTRB(p.Left, p.Bottom + 1 - (2 * BarHalf), p.Right + 1, p.Bottom + 1);

				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Flat, p.Rotation, false)), m_IncRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Shadow, p.Rotation, false)), m_DecRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Light, p.Rotation, false)), m_ShadowRect);
			}
			else
			{
				m_ShadowRect = Rectangle.FromLTRB(p.Left, p.Top, p.Right + 1, p.Top + (2 * BarHalf));
				m_IncRect = Rectangle.FromLTRB(p.Left, p.Top + (2 * BarHalf), p.Right + 1, p.CenterY);
				m_DecRect = Rectangle.FromLTRB(p.Left, p.CenterY, p.Right + 1, p.Bottom + 1);

				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Shadow, p.Rotation, false)), m_ShadowRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Light, p.Rotation, false)), m_IncRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Flat, p.Rotation, false)), m_DecRect);
			}

			((IBevel)Switch.Bevel).Draw(p, Rectangle.Union(m_IncRect, m_DecRect), Switch.Color, Orientation.Vertical);

			// The indicator keeps within the upper half, however large its height and margins.
			int top = m_IncRect.Top + Indicator.MarginOffset;
			int bottom = Math.Min(top + Indicator.Height, m_IncRect.Bottom - Indicator.MarginOffset);
			m_IndicatorRect = Rectangle.FromLTRB(m_IncRect.Left + Indicator.MarginSides, top, m_IncRect.Right - 1 - Indicator.MarginSides, bottom);
			if (m_IndicatorRect.Width > 0 && m_IndicatorRect.Height > 0)
			{
				Color color = Value.AsBoolean ? Indicator.ColorActive : Indicator.ColorInactive;
				p.Graphics.FillRectangle(p.Graphics.Brush(color), m_IndicatorRect);
				p.Graphics.DrawRectangle(p.Graphics.Pen(iColors.Darken2(color)), iRectangle.ToPenRectangle(m_IndicatorRect));
			}

			if (UIControl.FocusRectangleShow && Focused)
			{
				Rectangle r = p.DrawRectangle;
				r.Inflate(Outline.Thickness / 2 + 1, Outline.Thickness / 2 + 1);
				p.Graphics.DrawFocusRectangle(iRectangle.ToPenRectangle(r), Outline.Color);
			}
		}
		#endregion
	}
}

using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// A scale around a centre: ticks that start Margin beyond Radius and point outward, with
	/// labels beyond them. Values map to angles through the range (ScaleRangeAngular).
	/// </summary>
	[DefaultProperty("GeneratorStyle"), Description("A scale around a centre.")]
	public class ScaleDisplayAngular : ScaleDisplayBase, IScaleDisplayAngular
	{
		#region Fields
		private StringAlignmentAngular m_TextAlignment;

		// Layout, set by the control before Generate and Draw.
		private ScaleRangeAngular m_Range;
		private Point m_CenterPoint;
		private int m_Radius;
		private int m_HubRadius;
		private Size m_RequiredSize;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleDisplayAngularEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Scale Display";
		}
		#endregion

		#region Constructor
		public ScaleDisplayAngular()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			TextAlignment = StringAlignmentAngular.Horizontal;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeTextAlignment() { return PropertyShouldSerialize("TextAlignment"); }
		private void ResetTextAlignment() { PropertyReset("TextAlignment"); }
		/// <summary>
		/// How the labels are turned: upright, along the scale, or across it.
		/// </summary>
		[Description("How the labels are turned: upright, along the scale, or across it.")]
		public StringAlignmentAngular TextAlignment
		{
			get { return m_TextAlignment; }
			set
			{
				PropertyUpdateDefault("TextAlignment", value);
				if (m_TextAlignment != value)
				{
					m_TextAlignment = value;
					DoPropertyChange(this, "TextAlignment");
				}
			}
		}
		#endregion

		#region Values
		/// <summary>
		/// value brought within the range of the scale (Min to Max).
		/// </summary>
		public double ValueClamped(double value)
		{
			if (m_Range == null) return value;
			double low = Math.Min(m_Range.Min, m_Range.Max);
			double high = Math.Max(m_Range.Min, m_Range.Max);
			return Math.Max(low, Math.Min(high, value));
		}

		private double ValueToAngle(double value)
		{
			return m_Range.ValueToAngle(value);
		}

		/// <summary>The radius where the ticks start.</summary>
		private int TicksRadius
		{
			get { return m_Radius + Margin; }
		}

		/// <summary>The radius where a tick of this kind starts: centred ticks sit in the middle of the band.</summary>
		private int TickStart(ScaleTick tick)
		{
			return TicksRadius + (tick.Alignment == AlignmentStyle.Center ? (TickDepth - tick.Length) / 2 : 0);
		}
		#endregion

		#region IScaleDisplayAngular
		ScaleRangeAngular IScaleDisplayAngular.Range
		{
			set { m_Range = value; }
		}

		Point IScaleDisplayAngular.CenterPoint
		{
			get { return m_CenterPoint; }
			set { m_CenterPoint = value; }
		}

		int IScaleDisplayAngular.Radius
		{
			set { m_Radius = value; }
		}

		int IScaleDisplayAngular.HubRadius
		{
			set { m_HubRadius = value; }
		}

		Size IScaleDisplayAngular.RequiredSize
		{
			get { return m_RequiredSize; }
		}

		/// <summary>
		/// Works out the ticks at the spacing the arc of the labels gives, and the size that holds
		/// the circle of Radius, the ticks and the labels, the same on each side of the centre.
		/// </summary>
		void IScaleDisplayAngular.Generate(PaintArgs p)
		{
			double halfWidth = Math.Max(0, m_Radius);
			double halfHeight = halfWidth;
			if (m_Range != null)
			{
				// The labels stand apart along the circle where they start, beyond the longest tick.
				int labelsRadius = TicksRadius + Math.Max(TickMinor.Length, Math.Max(TickMid.Length, TickMajor.Length)) + TickMajor.TextMargin;
				double arc = Math2.Radians(Math.Abs(m_Range.AngleSpan)) * labelsRadius;
				double pixelsPerUnit = m_Range.Span == 0 ? 0 : arc / Math.Abs(m_Range.Span);
				GenerateTicks(p.Graphics, m_Range.Min, m_Range.Max, m_Range.Min, m_Range.Max, pixelsPerUnit, false);

				foreach (ScaleTickItem item in TickItems)
				{
					double angle = ValueToAngle(item.Value);
					double end = TickStart(item.Tick) + item.Tick.Length;
					halfWidth = Math.Max(halfWidth, Math.Abs(end * Math.Cos(Math2.Radians(angle))));
					halfHeight = Math.Max(halfHeight, Math.Abs(end * Math.Sin(Math2.Radians(angle))));
					if (item.Text == null) continue;

					float rotation;
					PointF center = LabelCenter(item, angle, out rotation);
					double cos = Math.Abs(Math.Cos(Math2.Radians(rotation)));
					double sin = Math.Abs(Math.Sin(Math2.Radians(rotation)));
					Size size = item.TextSize;
					halfWidth = Math.Max(halfWidth, Math.Abs(center.X - m_CenterPoint.X) + (cos * size.Width + sin * size.Height) / 2);
					halfHeight = Math.Max(halfHeight, Math.Abs(center.Y - m_CenterPoint.Y) + (sin * size.Width + cos * size.Height) / 2);
				}
			}
			m_RequiredSize = new Size((int)Math.Ceiling(2 * halfWidth), (int)Math.Ceiling(2 * halfHeight));
		}

		void IScaleDisplayAngular.Draw(PaintArgs p)
		{
			if (!Visible || m_Range == null) return;
			GraphicsAPI g = p.Graphics;

			if (m_HubRadius > 0)
				g.FillEllipse(g.Brush(TickMajor.Color), Circle(m_HubRadius));
			DrawLines(g);
			foreach (ScaleTickItem item in TickItems)
			{
				ScaleTick tick = item.Tick;
				if (tick.Length <= 0) continue;
				double angle = ValueToAngle(item.Value);
				int start = TickStart(tick);
				g.DrawLine(g.Pen(tick.Color, Math.Max(1, tick.Thickness)), Math2.ToRotatedPoint(angle, start, m_CenterPoint), Math2.ToRotatedPoint(angle, start + tick.Length, m_CenterPoint));
			}
			foreach (ScaleTickItem item in TickItems)
			{
				if (item.Text != null) DrawLabel(g, item);
			}
		}
		#endregion

		#region Drawing
		private Rectangle Circle(int radius)
		{
			return new Rectangle(m_CenterPoint.X - radius, m_CenterPoint.Y - radius, 2 * radius, 2 * radius);
		}

		/// <summary>
		/// The arcs along the inner and the outer edge of the band of ticks, over the range.
		/// </summary>
		private void DrawLines(GraphicsAPI g)
		{
			float start = (float)ValueToAngle(m_Range.Min);
			float sweep = (float)ValueToAngle(m_Range.Max) - start;
			Pen pen = g.Pen(TickMajor.Color, Math.Max(1, TickMajor.Thickness));
			if (LineInnerVisible && TicksRadius > 0) g.Graphics.DrawArc(pen, Circle(TicksRadius), start, sweep);
			if (LineOuterVisible && TicksRadius + TickDepth > 0) g.Graphics.DrawArc(pen, Circle(TicksRadius + TickDepth), start, sweep);
		}

		/// <summary>
		/// The centre of a label beyond the ticks at angle, and how far the label is turned: an
		/// upright label is moved out until its near side touches the circle beyond the ticks and
		/// the text margin; a turned one by half its height (along the scale) or width (across it).
		/// </summary>
		private PointF LabelCenter(ScaleTickItem item, double angle, out float rotation)
		{
			Size size = item.TextSize;
			double cos = Math.Cos(Math2.Radians(angle));
			double sin = Math.Sin(Math2.Radians(angle));
			double radius = TicksRadius + TickDepth + item.Label.TextMargin;
			switch (m_TextAlignment)
			{
				case StringAlignmentAngular.Rotate:
					rotation = (float)(angle + 90);
					radius += size.Height / 2.0;
					break;
				case StringAlignmentAngular.RotateRigth:
					rotation = (float)(angle + 180);
					radius += size.Width / 2.0;
					break;
				default:
					rotation = 0;
					radius += (Math.Abs(cos) * size.Width + Math.Abs(sin) * size.Height) / 2;
					break;
			}
			return new PointF((float)(m_CenterPoint.X + radius * cos), (float)(m_CenterPoint.Y + radius * sin));
		}

		private void DrawLabel(GraphicsAPI g, ScaleTickItem item)
		{
			float rotation;
			PointF center = LabelCenter(item, ValueToAngle(item.Value), out rotation);
			Size size = item.TextSize;
			Font font = GetFont(item.Label);
			Brush brush = g.Brush(GetForeColor(item.Label));
			if (rotation == 0)
			{
				g.DrawString(item.Text, font, brush, (int)Math.Round(center.X - size.Width / 2.0), (int)Math.Round(center.Y - size.Height / 2.0));
				return;
			}
			GraphicsState state = g.Graphics.Save();
			g.TranslateTransform(center.X, center.Y);
			g.RotateTransform(rotation);
			g.DrawString(item.Text, font, brush, -size.Width / 2, -size.Height / 2);
			g.Graphics.Restore(state);
		}

		/// <summary>
		/// The room a label takes along the scale: its width, unless it stands across the scale.
		/// </summary>
		protected override int TextExtent(Size textSize)
		{
			return m_TextAlignment == StringAlignmentAngular.RotateRigth ? textSize.Height : textSize.Width;
		}
		#endregion
	}
}

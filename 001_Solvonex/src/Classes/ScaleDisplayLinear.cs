using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// An upright linear scale: ticks that start at an edge (EdgeRef) and grow to one side
	/// (Direction), with labels beyond them. Values map to pixel rows through the range, Min at
	/// the bottom bound and Max at the top one (the other way round when the range is reversed).
	/// A sliding scale fills its whole window with ticks that move with the range.
	/// </summary>
	[DefaultProperty("GeneratorStyle"), Description("An upright linear scale.")]
	public class ScaleDisplayLinear : ScaleDisplayBase, IScaleDisplayLinear
	{
		#region Fields
		private bool m_AntiAliasEnabled;
		private SideDirection m_Direction;
		private TextRotation m_TextRotation;
		private StringAlignment m_TextAlignment;

		// Layout, set by the control before Generate and Draw.
		private ScaleRangeLinear m_Range;
		private int m_ClipTop;
		private int m_ClipBottom;
		private int m_BoundsTop;
		private int m_BoundsBottom;
		private int m_EdgeRef;
		private bool m_DegreeModeEnabled;
		private bool m_SlidingScale;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleDisplayLinearEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Scale Display";
		}
		#endregion

		#region Constructor
		public ScaleDisplayLinear()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			AntiAliasEnabled = false;
			Direction = SideDirection.Right;
			TextRotation = TextRotation.Horizontal;
			TextAlignment = StringAlignment.Near;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeAntiAliasEnabled() { return PropertyShouldSerialize("AntiAliasEnabled"); }
		private void ResetAntiAliasEnabled() { PropertyReset("AntiAliasEnabled"); }
		/// <summary>
		/// Whether ticks and lines are drawn smoothed; off they are sharp whole pixels.
		/// </summary>
		[Description("Whether ticks and lines are drawn smoothed.")]
		public bool AntiAliasEnabled
		{
			get { return m_AntiAliasEnabled; }
			set
			{
				PropertyUpdateDefault("AntiAliasEnabled", value);
				if (m_AntiAliasEnabled != value)
				{
					m_AntiAliasEnabled = value;
					DoPropertyChange(this, "AntiAliasEnabled");
				}
			}
		}

		private bool ShouldSerializeDirection() { return PropertyShouldSerialize("Direction"); }
		private void ResetDirection() { PropertyReset("Direction"); }
		/// <summary>
		/// The side the scale grows to from its edge.
		/// </summary>
		[Description("The side the scale grows to from its edge.")]
		public SideDirection Direction
		{
			get { return m_Direction; }
			set
			{
				PropertyUpdateDefault("Direction", value);
				if (m_Direction != value)
				{
					m_Direction = value;
					DoPropertyChange(this, "Direction");
				}
			}
		}

		private bool ShouldSerializeTextRotation() { return PropertyShouldSerialize("TextRotation"); }
		private void ResetTextRotation() { PropertyReset("TextRotation"); }
		/// <summary>
		/// How the labels are turned.
		/// </summary>
		[Description("How the labels are turned.")]
		public TextRotation TextRotation
		{
			get { return m_TextRotation; }
			set
			{
				PropertyUpdateDefault("TextRotation", value);
				if (m_TextRotation != value)
				{
					m_TextRotation = value;
					DoPropertyChange(this, "TextRotation");
				}
			}
		}

		private bool ShouldSerializeTextAlignment() { return PropertyShouldSerialize("TextAlignment"); }
		private void ResetTextAlignment() { PropertyReset("TextAlignment"); }
		/// <summary>
		/// Where the labels sit in the column of the widest label: Near next to the ticks, Far
		/// away from them.
		/// </summary>
		[Description("Where the labels sit in their column: Near next to the ticks, Far away from them.")]
		public StringAlignment TextAlignment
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

		#region Value and pixels
		/// <summary>
		/// The pixel row of value (a value outside the range lies beyond the bounds).
		/// </summary>
		public int ValueToPixels(double value)
		{
			return ((IScaleRangeLinear)m_Range).ValueToPixels(value);
		}

		/// <summary>
		/// The value at the pixel row pixel: the mapping of ValueToPixels the other way.
		/// </summary>
		private double PixelsToValue(int pixel)
		{
			if (m_BoundsTop == m_BoundsBottom) return m_Range.Min;
			double fraction = (double)(m_BoundsBottom - pixel) / (m_BoundsBottom - m_BoundsTop);
			if (m_Range.Reverse) fraction = 1 - fraction;
			return m_Range.Min + fraction * m_Range.Span;
		}

		private int DirectionSign
		{
			get { return m_Direction == SideDirection.Left ? -1 : 1; }
		}
		#endregion

		#region IScaleDisplayLinear
		ScaleRangeLinear IScaleDisplayLinear.Range
		{
			set
			{
				m_Range = value;
				((IScaleRangeLinear)m_Range).SetBounds(m_BoundsBottom, m_BoundsTop);
			}
		}

		void IScaleDisplayLinear.SetClipEnds(int top, int bottom)
		{
			m_ClipTop = Math.Min(top, bottom);
			m_ClipBottom = Math.Max(top, bottom);
		}

		void IScaleDisplayLinear.SetBoundsEnds(int top, int bottom)
		{
			m_BoundsTop = top;
			m_BoundsBottom = bottom;
			((IScaleRangeLinear)m_Range).SetBounds(m_BoundsBottom, m_BoundsTop);
		}

		int IScaleDisplayLinear.EdgeRef
		{
			set { m_EdgeRef = value; }
		}

		bool IScaleDisplayLinear.DegreeModeEnabled
		{
			set { m_DegreeModeEnabled = value; }
		}

		bool IScaleDisplayLinear.SlidingScale
		{
			set { m_SlidingScale = value; }
		}

		/// <summary>
		/// The width from the edge: the band of ticks, then the text margin and the label column.
		/// </summary>
		int IScaleDisplayLinear.MaxDepth
		{
			get
			{
				if (TextSizeMax.IsEmpty) return TickDepth;
				return TickDepth + TickTextMargin + TextSizeMax.Width;
			}
		}

		void IScaleDisplayLinear.Generate(PaintArgs p)
		{
			double pixels = Math.Abs(m_BoundsBottom - m_BoundsTop);
			double pixelsPerUnit = m_Range.Span == 0 ? 0 : pixels / Math.Abs(m_Range.Span);
			double low = m_Range.Min;
			double high = m_Range.Max;
			if (m_SlidingScale)
			{
				low = PixelsToValue(m_ClipBottom);
				high = PixelsToValue(m_ClipTop);
			}
			GenerateTicks(p.Graphics, m_Range.Min, m_Range.Max, low, high, pixelsPerUnit, m_SlidingScale);
		}

		void IScaleDisplayLinear.Draw(PaintArgs p)
		{
			if (!Visible) return;
			GraphicsAPI g = p.Graphics;
			SmoothingMode smoothing = g.SmoothingMode;
			g.SmoothingMode = m_AntiAliasEnabled ? SmoothingMode.AntiAlias : SmoothingMode.None;

			// A sliding scale is cut off at the ends of its window.
			if (m_SlidingScale) g.Graphics.SetClip(Rectangle.FromLTRB(p.Left, m_ClipTop, p.Right, m_ClipBottom + 1), CombineMode.Intersect);

			DrawLines(g);
			foreach (ScaleTickItem item in TickItems) DrawTick(g, item);
			foreach (ScaleTickItem item in TickItems)
			{
				if (item.Text != null) DrawLabel(g, item);
			}
			g.SmoothingMode = smoothing;
		}
		#endregion

		#region Drawing
		/// <summary>
		/// The inner line at the edge and the outer line beyond the band of ticks, over the range
		/// (the window of a sliding scale).
		/// </summary>
		private void DrawLines(GraphicsAPI g)
		{
			int top = m_SlidingScale ? m_ClipTop : Math.Min(ValueToPixels(m_Range.Min), ValueToPixels(m_Range.Max));
			int bottom = m_SlidingScale ? m_ClipBottom : Math.Max(ValueToPixels(m_Range.Min), ValueToPixels(m_Range.Max));
			Pen pen = g.Pen(TickMajor.Color, Math.Max(1, TickMajor.Thickness));
			if (LineInnerVisible) g.DrawLine(pen, m_EdgeRef, top, m_EdgeRef, bottom);
			if (LineOuterVisible)
			{
				int x = m_EdgeRef + DirectionSign * TickDepth;
				g.DrawLine(pen, x, top, x, bottom);
			}
		}

		private void DrawTick(GraphicsAPI g, ScaleTickItem item)
		{
			ScaleTick tick = item.Tick;
			if (tick.Length <= 0) return;
			int offset = tick.Alignment == AlignmentStyle.Center ? (TickDepth - tick.Length) / 2 : 0;
			int x0 = m_EdgeRef + DirectionSign * offset;
			int x1 = x0 + DirectionSign * tick.Length;
			int y = ValueToPixels(item.Value);
			g.DrawLine(g.Pen(tick.Color, Math.Max(1, tick.Thickness)), x0, y, x1, y);
		}

		/// <summary>
		/// Draws a label centred on its tick's row, in the column beyond the ticks. On a fixed
		/// scale a label at an end is moved in to lie whole within the clip ends.
		/// </summary>
		private void DrawLabel(GraphicsAPI g, ScaleTickItem item)
		{
			ScaleTickLabel label = item.Label;
			Size size = item.TextSize;
			int columnWidth = TextSizeMax.Width;
			int start = m_EdgeRef + DirectionSign * (TickDepth + label.TextMargin);

			// Distance of the text's near side from the column side next to the ticks.
			int inset = 0;
			if (m_TextAlignment == StringAlignment.Center) inset = (columnWidth - size.Width) / 2;
			else if (m_TextAlignment == StringAlignment.Far) inset = columnWidth - size.Width;
			int x = DirectionSign > 0 ? start + inset : start - inset - size.Width;

			int y = ValueToPixels(item.Value) - size.Height / 2;
			if (!m_SlidingScale)
			{
				y = Math.Min(y, m_ClipBottom - size.Height);
				y = Math.Max(y, m_ClipTop);
			}
			Font font = GetFont(label);
			g.DrawString(item.Text, font, g.Brush(GetForeColor(label)), x, y);
		}

		/// <summary>
		/// In degree mode a label shows its angle brought into 0 to 360.
		/// </summary>
		protected override string GetTickText(double value)
		{
			if (m_DegreeModeEnabled) value = Math2.AngleNormalized(value);
			return base.GetTickText(value);
		}
		#endregion
	}
}

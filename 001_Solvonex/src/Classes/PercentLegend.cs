using System;
using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The legend of a percent display: one row per item with a mark in the item's colour, its
	/// title, and the columns of its value and its share. Margin is in pixels (kept free before the
	/// marks); TitleMargin in character widths (between mark and title); RowSpacing in row heights
	/// (between rows).
	/// </summary>
	[Description("The legend of a percent display.")]
	public class PercentLegend : SubClassBase, IPercentLegend
	{
		#region Fields
		private PercentLegendColumn m_ColumnValue;
		private PercentLegendColumn m_ColumnPercent;
		private int m_Margin;
		private double m_TitleMargin;
		private double m_RowSpacing;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PercentLegendEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Legend";
		}
		#endregion

		#region Constructor
		public PercentLegend()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_ColumnValue = new PercentLegendColumn();
			AddSubClass(m_ColumnValue);
			m_ColumnPercent = new PercentLegendColumn();
			AddSubClass(m_ColumnPercent);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Visible = true;
			Margin = 3;
			TitleMargin = 1;
			RowSpacing = 0.5;
			ForeColor = Color.Empty;
			Font = null;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColumnValue() { return ((ISubClassBase)ColumnValue).ShouldSerialize(); }
		private void ResetColumnValue() { ((ISubClassBase)ColumnValue).ResetToDefault(); }
		/// <summary>
		/// The column of the items' values.
		/// </summary>
		[Description("The column of the items' values."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PercentLegendColumn ColumnValue
		{
			get { return m_ColumnValue; }
		}

		private bool ShouldSerializeColumnPercent() { return ((ISubClassBase)ColumnPercent).ShouldSerialize(); }
		private void ResetColumnPercent() { ((ISubClassBase)ColumnPercent).ResetToDefault(); }
		/// <summary>
		/// The column of the items' shares in percent.
		/// </summary>
		[Description("The column of the items' shares in percent."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PercentLegendColumn ColumnPercent
		{
			get { return m_ColumnPercent; }
		}

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the legend is shown; a hidden legend takes no space.
		/// </summary>
		[Description("Whether the legend is shown.")]
		public bool Visible
		{
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The pixels kept free before the marks.
		/// </summary>
		[Description("The pixels kept free before the marks.")]
		public int Margin
		{
			get { return m_Margin; }
			set
			{
				PropertyUpdateDefault("Margin", value);
				if (m_Margin != value)
				{
					m_Margin = value;
					DoPropertyChange(this, "Margin");
				}
			}
		}

		private bool ShouldSerializeTitleMargin() { return PropertyShouldSerialize("TitleMargin"); }
		private void ResetTitleMargin() { PropertyReset("TitleMargin"); }
		/// <summary>
		/// The space between a mark and its title, in character widths.
		/// </summary>
		[Description("The space between a mark and its title, in character widths.")]
		public double TitleMargin
		{
			get { return m_TitleMargin; }
			set
			{
				PropertyUpdateDefault("TitleMargin", value);
				if (m_TitleMargin != value)
				{
					m_TitleMargin = value;
					DoPropertyChange(this, "TitleMargin");
				}
			}
		}

		private bool ShouldSerializeRowSpacing() { return PropertyShouldSerialize("RowSpacing"); }
		private void ResetRowSpacing() { PropertyReset("RowSpacing"); }
		/// <summary>
		/// The space between rows, in row heights.
		/// </summary>
		[Description("The space between rows, in row heights.")]
		public double RowSpacing
		{
			get { return m_RowSpacing; }
			set
			{
				PropertyUpdateDefault("RowSpacing", value);
				if (m_RowSpacing != value)
				{
					m_RowSpacing = value;
					DoPropertyChange(this, "RowSpacing");
				}
			}
		}

		private bool ShouldSerializeForeColor() { return PropertyShouldSerialize("ForeColor"); }
		private void ResetForeColor() { PropertyReset("ForeColor"); }
		/// <summary>
		/// The colour of the text; Empty uses the control's ForeColor.
		/// </summary>
		[Description("The colour of the text; Empty uses the control's ForeColor.")]
		public new Color ForeColor
		{
			get { return base.ForeColor; }
			set { base.ForeColor = value; }
		}

		private bool ShouldSerializeFont() { return PropertyShouldSerialize("Font"); }
		private void ResetFont() { PropertyReset("Font"); }
		/// <summary>
		/// The font of the text; none uses the control's Font.
		/// </summary>
		[Description("The font of the text; none uses the control's Font.")]
		public new Font Font
		{
			get { return base.Font; }
			set { base.Font = value; }
		}
		#endregion

		#region Layout
		/// <summary>
		/// The widths of the parts of a row, for these items in this font.
		/// </summary>
		private struct Layout
		{
			public int RowHeight;
			public int RowSpacing;
			public int TitleMargin;
			public int TitleWidth;
			public int ValueMargin;
			public int ValueWidth;
			public int PercentMargin;
			public int PercentWidth;

			public int Width
			{
				get { return RowHeight + TitleMargin + TitleWidth + ValueMargin + ValueWidth + PercentMargin + PercentWidth; }
			}
		}

		private string ValueText(PercentItem item)
		{
			return ColumnValue.Format.GetText(item.Value);
		}

		private string PercentText(PercentItemCollection items, PercentItem item)
		{
			return ColumnPercent.Format.GetText(items.GetItemPercent(item) * 100);
		}

		private Layout GetLayout(PaintArgs p, PercentItemCollection items)
		{
			Layout l = new Layout();
			Size cell = p.Graphics.MeasureString(Font);
			l.RowHeight = cell.Height;
			l.RowSpacing = (int)Math.Round(RowSpacing * cell.Height);
			l.TitleMargin = (int)Math.Round(TitleMargin * cell.Width);
			if (ColumnValue.Visible)
			{
				l.ValueMargin = ColumnValue.Margin * cell.Width;
				l.ValueWidth = ColumnValue.WidthMin * cell.Width;
			}
			if (ColumnPercent.Visible)
			{
				l.PercentMargin = ColumnPercent.Margin * cell.Width;
				l.PercentWidth = ColumnPercent.WidthMin * cell.Width;
			}
			foreach (PercentItem item in items)
			{
				l.TitleWidth = Math.Max(l.TitleWidth, p.Graphics.MeasureString(item.Title, Font, true).Width);
				if (ColumnValue.Visible) l.ValueWidth = Math.Max(l.ValueWidth, p.Graphics.MeasureString(ValueText(item), Font, true).Width);
				if (ColumnPercent.Visible) l.PercentWidth = Math.Max(l.PercentWidth, p.Graphics.MeasureString(PercentText(items, item), Font, true).Width);
			}
			return l;
		}
		#endregion

		#region IPercentLegend
		/// <summary>
		/// The size the rows need, with Margin; empty when hidden or without items.
		/// </summary>
		Size IPercentLegend.GetRequiredSize(PaintArgs p, PercentItemCollection items)
		{
			if (!Visible || items.Count == 0) return Size.Empty;
			Layout l = GetLayout(p, items);
			return new Size(Margin + l.Width, items.Count * l.RowHeight + (items.Count - 1) * l.RowSpacing);
		}

		/// <summary>
		/// Draws the rows from the left of r, Margin in, centred top to bottom.
		/// </summary>
		void IPercentLegend.Draw(PaintArgs p, PercentItemCollection items, Rectangle r)
		{
			if (!Visible || items.Count == 0) return;
			Layout l = GetLayout(p, items);
			int height = items.Count * l.RowHeight + (items.Count - 1) * l.RowSpacing;
			int y = r.Top + (r.Height - height) / 2;
			Brush textBrush = p.Graphics.Brush(ForeColor);

			DrawStringFormat near = DrawStringFormat.GenericTypographic;
			near.LineAlignment = StringAlignment.Center;
			DrawStringFormat far = DrawStringFormat.GenericTypographic;
			far.Alignment = StringAlignment.Far;
			far.LineAlignment = StringAlignment.Center;

			foreach (PercentItem item in items)
			{
				int x = r.Left + Margin;
				// The mark: a square a little smaller than the row, with a dark edge.
				Rectangle mark = new Rectangle(x + 2, y + 2, l.RowHeight - 4, l.RowHeight - 4);
				p.Graphics.FillRectangle(p.Graphics.Brush(item.Color), mark);
				p.Graphics.DrawRectangle(p.Graphics.Pen(iColors.Darken2(item.Color)), iRectangle.ToPenRectangle(mark));
				x += l.RowHeight + l.TitleMargin;

				p.Graphics.DrawString(item.Title, Font, textBrush, new Rectangle(x, y, l.TitleWidth, l.RowHeight), near);
				x += l.TitleWidth;
				if (ColumnValue.Visible)
				{
					x += l.ValueMargin;
					p.Graphics.DrawString(ValueText(item), Font, textBrush, new Rectangle(x, y, l.ValueWidth, l.RowHeight), far);
					x += l.ValueWidth;
				}
				if (ColumnPercent.Visible)
				{
					x += l.PercentMargin;
					p.Graphics.DrawString(PercentText(items, item), Font, textBrush, new Rectangle(x, y, l.PercentWidth, l.RowHeight), far);
				}
				y += l.RowHeight + l.RowSpacing;
			}
		}
		#endregion
	}
}

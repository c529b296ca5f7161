using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the scale displays: the settings they share (generators, ticks, label format) and
	/// the working out of the ticks. GenerateTicks fills TickItems with the values of the major,
	/// mid and minor ticks and measures the labels; the subclass places and draws them.
	/// </summary>
	public abstract class ScaleDisplayBase : SubClassBase
	{
		#region Fields
		private ScaleGeneratorAuto m_GeneratorAuto;
		private ScaleGeneratorFixed m_GeneratorFixed;
		private ScaleGeneratorStyle m_GeneratorStyle;
		private int m_Margin;
		private double m_StartRefValue;
		private bool m_StartRefEnabled;
		private double m_TextWidthMinValue;
		private bool m_TextWidthMinAuto;
		private bool m_LineInnerVisible;
		private bool m_LineOuterVisible;
		private TextFormatDouble m_TextFormatting;
		private ScaleTick m_TickMinor;
		private ScaleTickLabel m_TickMid;
		private ScaleTickLabel m_TickMajor;

		// The result of GenerateTicks.
		private List<ScaleTickItem> m_TickItems = new List<ScaleTickItem>();
		private int m_TickDepth;
		private int m_TickTextMargin;
		private Size m_TextSizeMax;
		#endregion

		#region Constants
		// Part of an increment within which two values count as one.
		private const double Tolerance = 1e-9;
		// More major ticks than this are not drawn (the scale would be a solid bar).
		private const int MaxMajorTicks = 1000;
		#endregion

		#region Creation
		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_GeneratorAuto = new ScaleGeneratorAuto();
			AddSubClass(m_GeneratorAuto);
			m_GeneratorFixed = new ScaleGeneratorFixed();
			AddSubClass(m_GeneratorFixed);
			m_TextFormatting = new TextFormatDouble();
			AddSubClass(m_TextFormatting);
			m_TickMinor = new ScaleTick();
			AddSubClass(m_TickMinor);
			m_TickMid = new ScaleTickLabel();
			AddSubClass(m_TickMid);
			m_TickMajor = new ScaleTickLabel();
			AddSubClass(m_TickMajor);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			GeneratorStyle = ScaleGeneratorStyle.Auto;
			Margin = 0;
			StartRefValue = 0;
			StartRefEnabled = false;
			TextWidthMinValue = 0;
			TextWidthMinAuto = false;
			LineInnerVisible = false;
			LineOuterVisible = false;
			Visible = true;
			TickMajor.Length = 7;
		}
		#endregion

		#region Sub-objects
		private bool ShouldSerializeGeneratorAuto() { return ((ISubClassBase)m_GeneratorAuto).ShouldSerialize(); }
		private void ResetGeneratorAuto() { ((ISubClassBase)m_GeneratorAuto).ResetToDefault(); }
		/// <summary>
		/// The settings of the automatic generator (GeneratorStyle Auto).
		/// </summary>
		[Description("The settings of the automatic generator.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleGeneratorAuto GeneratorAuto
		{
			get { return m_GeneratorAuto; }
		}

		private bool ShouldSerializeGeneratorFixed() { return ((ISubClassBase)m_GeneratorFixed).ShouldSerialize(); }
		private void ResetGeneratorFixed() { ((ISubClassBase)m_GeneratorFixed).ResetToDefault(); }
		/// <summary>
		/// The settings of the fixed generator (GeneratorStyle Fixed).
		/// </summary>
		[Description("The settings of the fixed generator.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleGeneratorFixed GeneratorFixed
		{
			get { return m_GeneratorFixed; }
		}

		private bool ShouldSerializeTextFormatting() { return ((ISubClassBase)m_TextFormatting).ShouldSerialize(); }
		private void ResetTextFormatting() { ((ISubClassBase)m_TextFormatting).ResetToDefault(); }
		/// <summary>
		/// How the values of the labels are turned into text.
		/// </summary>
		[Description("How the values of the labels are turned into text.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public TextFormatDouble TextFormatting
		{
			get { return m_TextFormatting; }
		}

		private bool ShouldSerializeTickMinor() { return ((ISubClassBase)m_TickMinor).ShouldSerialize(); }
		private void ResetTickMinor() { ((ISubClassBase)m_TickMinor).ResetToDefault(); }
		/// <summary>
		/// The minor ticks, between the major and mid ticks; they have no labels.
		/// </summary>
		[Description("The minor ticks.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleTick TickMinor
		{
			get { return m_TickMinor; }
		}

		private bool ShouldSerializeTickMid() { return ((ISubClassBase)m_TickMid).ShouldSerialize(); }
		private void ResetTickMid() { ((ISubClassBase)m_TickMid).ResetToDefault(); }
		/// <summary>
		/// The mid ticks, in the middle of each major interval when the generator includes them.
		/// </summary>
		[Description("The mid ticks.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleTickLabel TickMid
		{
			get { return m_TickMid; }
		}

		private bool ShouldSerializeTickMajor() { return ((ISubClassBase)m_TickMajor).ShouldSerialize(); }
		private void ResetTickMajor() { ((ISubClassBase)m_TickMajor).ResetToDefault(); }
		/// <summary>
		/// The major ticks.
		/// </summary>
		[Description("The major ticks.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleTickLabel TickMajor
		{
			get { return m_TickMajor; }
		}
		#endregion

		#region Properties
		private bool ShouldSerializeGeneratorStyle() { return PropertyShouldSerialize("GeneratorStyle"); }
		private void ResetGeneratorStyle() { PropertyReset("GeneratorStyle"); }
		/// <summary>
		/// Which generator places the major ticks.
		/// </summary>
		[Description("Which generator places the major ticks.")]
		public ScaleGeneratorStyle GeneratorStyle
		{
			get { return m_GeneratorStyle; }
			set
			{
				PropertyUpdateDefault("GeneratorStyle", value);
				if (m_GeneratorStyle != value)
				{
					m_GeneratorStyle = value;
					DoPropertyChange(this, "GeneratorStyle");
				}
			}
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The gap in pixels between the scale and the part of the control it goes with.
		/// </summary>
		[Description("The gap in pixels between the scale and the part it goes with.")]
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

		private bool ShouldSerializeStartRefValue() { return PropertyShouldSerialize("StartRefValue"); }
		private void ResetStartRefValue() { PropertyReset("StartRefValue"); }
		/// <summary>
		/// With StartRefEnabled, the major ticks lie on this value plus whole increments.
		/// </summary>
		[Description("With StartRefEnabled, the major ticks lie on this value plus whole increments.")]
		public double StartRefValue
		{
			get { return m_StartRefValue; }
			set
			{
				PropertyUpdateDefault("StartRefValue", value);
				if (m_StartRefValue != value)
				{
					m_StartRefValue = value;
					DoPropertyChange(this, "StartRefValue");
				}
			}
		}

		private bool ShouldSerializeStartRefEnabled() { return PropertyShouldSerialize("StartRefEnabled"); }
		private void ResetStartRefEnabled() { PropertyReset("StartRefEnabled"); }
		/// <summary>
		/// Whether the major ticks lie on StartRefValue plus whole increments. Otherwise they lie on
		/// whole increments from 0, or, for the fixed generator, from the start of the range.
		/// </summary>
		[Description("Whether the major ticks lie on StartRefValue plus whole increments.")]
		public bool StartRefEnabled
		{
			get { return m_StartRefEnabled; }
			set
			{
				PropertyUpdateDefault("StartRefEnabled", value);
				if (m_StartRefEnabled != value)
				{
					m_StartRefEnabled = value;
					DoPropertyChange(this, "StartRefEnabled");
				}
			}
		}

		private bool ShouldSerializeTextWidthMinValue() { return PropertyShouldSerialize("TextWidthMinValue"); }
		private void ResetTextWidthMinValue() { PropertyReset("TextWidthMinValue"); }
		/// <summary>
		/// The least width in pixels kept for the labels.
		/// </summary>
		[Description("The least width in pixels kept for the labels.")]
		public double TextWidthMinValue
		{
			get { return m_TextWidthMinValue; }
			set
			{
				PropertyUpdateDefault("TextWidthMinValue", value);
				if (m_TextWidthMinValue != value)
				{
					m_TextWidthMinValue = value;
					DoPropertyChange(this, "TextWidthMinValue");
				}
			}
		}

		private bool ShouldSerializeTextWidthMinAuto() { return PropertyShouldSerialize("TextWidthMinAuto"); }
		private void ResetTextWidthMinAuto() { PropertyReset("TextWidthMinAuto"); }
		/// <summary>
		/// Whether the width kept for the labels is at least that of the labels of both ends of
		/// the range, so it does not change with the ticks shown.
		/// </summary>
		[Description("Whether the width kept for the labels is at least that of the labels of the range ends.")]
		public bool TextWidthMinAuto
		{
			get { return m_TextWidthMinAuto; }
			set
			{
				PropertyUpdateDefault("TextWidthMinAuto", value);
				if (m_TextWidthMinAuto != value)
				{
					m_TextWidthMinAuto = value;
					DoPropertyChange(this, "TextWidthMinAuto");
				}
			}
		}

		private bool ShouldSerializeLineInnerVisible() { return PropertyShouldSerialize("LineInnerVisible"); }
		private void ResetLineInnerVisible() { PropertyReset("LineInnerVisible"); }
		/// <summary>
		/// Whether a line runs along the inner edge of the ticks.
		/// </summary>
		[Description("Whether a line runs along the inner edge of the ticks.")]
		public bool LineInnerVisible
		{
			get { return m_LineInnerVisible; }
			set
			{
				PropertyUpdateDefault("LineInnerVisible", value);
				if (m_LineInnerVisible != value)
				{
					m_LineInnerVisible = value;
					DoPropertyChange(this, "LineInnerVisible");
				}
			}
		}

		private bool ShouldSerializeLineOuterVisible() { return PropertyShouldSerialize("LineOuterVisible"); }
		private void ResetLineOuterVisible() { PropertyReset("LineOuterVisible"); }
		/// <summary>
		/// Whether a line runs along the outer edge of the ticks.
		/// </summary>
		[Description("Whether a line runs along the outer edge of the ticks.")]
		public bool LineOuterVisible
		{
			get { return m_LineOuterVisible; }
			set
			{
				PropertyUpdateDefault("LineOuterVisible", value);
				if (m_LineOuterVisible != value)
				{
					m_LineOuterVisible = value;
					DoPropertyChange(this, "LineOuterVisible");
				}
			}
		}

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the scale is drawn.
		/// </summary>
		[Description("Whether the scale is drawn.")]
		public bool Visible
		{
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}
		#endregion

		#region Generation
		/// <summary>
		/// Works out the ticks that lie between the values low and high, for a range min to max
		/// that shows pixelsPerUnit pixels per unit of value, and measures their labels on g. For a
		/// fixed scale low and high are min and max; a sliding scale passes the values at the ends
		/// of its window, and its ticks keep to whole increments from the start reference (0 when
		/// StartRefEnabled is off) so that they move with the range.
		/// </summary>
		internal void GenerateTicks(GraphicsAPI g, double min, double max, double low, double high, double pixelsPerUnit, bool sliding)
		{
			m_TickItems.Clear();
			m_TickDepth = 0;
			m_TickTextMargin = 0;
			m_TextSizeMax = Size.Empty;
			if (!Visible) return;
			if (min > max) { double t = min; min = max; max = t; }
			if (low > high) { double t = low; low = high; high = t; }

			bool isFixed = GeneratorStyle == ScaleGeneratorStyle.Fixed;
			double increment = isFixed ? FixedIncrement(min, max) : AutoIncrement(g, min, max, pixelsPerUnit);
			if (!(increment > 0) || double.IsInfinity(increment) || (high - low) / increment > MaxMajorTicks)
			{
				// No usable increment (an empty range): one major tick at the start.
				if (min >= low && min <= high) AddTick(min, m_TickMajor);
			}
			else
			{
				double reference = StartRefEnabled ? StartRefValue : (isFixed && !sliding ? min : 0);
				double first = Math.Ceiling((low - reference) / increment - Tolerance);
				double last = Math.Floor((high - reference) / increment + Tolerance);
				// The interval before the first major tick is walked too, for its minor ticks.
				for (double k = first - 1; k <= last; k++)
				{
					double start = Snap(reference + k * increment, increment);
					if (k >= first) AddTick(start, m_TickMajor);
					AddSubTicks(start, increment, low, high);
				}
			}
			MeasureLabels(g, min, max);
		}

		/// <summary>
		/// The mid tick and the minor ticks of the major interval that begins at start, those of
		/// them that lie between low and high.
		/// </summary>
		private void AddSubTicks(double start, double increment, double low, double high)
		{
			bool isFixed = GeneratorStyle == ScaleGeneratorStyle.Fixed;
			int minorCount = Math.Max(0, isFixed ? m_GeneratorFixed.MinorCount : m_GeneratorAuto.MinorCount);
			bool midIncluded = isFixed ? m_GeneratorFixed.MidIncluded : m_GeneratorAuto.MidIncluded;
			double tolerance = increment * Tolerance;

			if (midIncluded) AddTickBetween(start + increment / 2, m_TickMid, low - tolerance, high + tolerance);
			for (int j = 1; j <= minorCount; j++)
			{
				double fraction = (double)j / (minorCount + 1);
				// A minor tick in the middle gives way to the mid tick.
				if (midIncluded && Math.Abs(fraction - 0.5) < Tolerance) continue;
				AddTickBetween(start + fraction * increment, m_TickMinor, low - tolerance, high + tolerance);
			}
		}

		private void AddTickBetween(double value, ScaleTick tick, double low, double high)
		{
			if (value >= low && value <= high) AddTick(value, tick);
		}

		private void AddTick(double value, ScaleTick tick)
		{
			m_TickItems.Add(new ScaleTickItem(value, tick));
			m_TickDepth = Math.Max(m_TickDepth, tick.Length);
		}

		/// <summary>
		/// value, with the rounding left over from adding increments taken off a value that should
		/// be 0.
		/// </summary>
		private static double Snap(double value, double increment)
		{
			return Math.Abs(value) < increment * Tolerance ? 0 : value;
		}

		/// <summary>
		/// The fixed generator's increment: MajorCount ticks over the range, both ends included.
		/// </summary>
		private double FixedIncrement(double min, double max)
		{
			return (max - min) / (Math.Max(2, m_GeneratorFixed.MajorCount) - 1);
		}

		/// <summary>
		/// The automatic generator's increment: the smallest round number (DesiredIncrement or a
		/// round number, times 1, 2 or 5 and a power of ten) at which two major labels stand at
		/// least MinTextSpacing label heights apart.
		/// </summary>
		private double AutoIncrement(GraphicsAPI g, double min, double max, double pixelsPerUnit)
		{
			double span = max - min;
			if (span == 0 || !(pixelsPerUnit > 0)) return 0;
			int extent = Math.Max(TextExtent(MeasureText(g, m_TickMajor, GetTickText(min))), TextExtent(MeasureText(g, m_TickMajor, GetTickText(max))));
			double room = extent * (1 + Math.Max(0, m_GeneratorAuto.MinTextSpacing));
			double least = room / pixelsPerUnit;
			if (!(least > 0)) least = span / MaxMajorTicks;

			double desired = m_GeneratorAuto.DesiredIncrement;
			if (desired > 0) return RoundUp(desired, least);
			return RoundUp(Math.Pow(10, Math.Floor(Math.Log10(least))), least);
		}

		/// <summary>
		/// The smallest of basis times 1, 2, 5, 10, 20, 50, ... that is at least least.
		/// </summary>
		private static double RoundUp(double basis, double least)
		{
			double[] steps = { 1, 2, 5 };
			for (double decade = basis; ; decade *= 10)
			{
				foreach (double step in steps)
				{
					if (step * decade >= least * (1 - Tolerance)) return step * decade;
				}
			}
		}

		/// <summary>
		/// Gives the labelled ticks their text and size, and works out the widest and highest label.
		/// </summary>
		private void MeasureLabels(GraphicsAPI g, double min, double max)
		{
			foreach (ScaleTickItem item in m_TickItems)
			{
				ScaleTickLabel label = item.Label;
				if (label == null || !label.TextVisible) continue;
				item.Text = GetTickText(item.Value);
				item.TextSize = MeasureText(g, label, item.Text);
				m_TextSizeMax.Width = Math.Max(m_TextSizeMax.Width, item.TextSize.Width);
				m_TextSizeMax.Height = Math.Max(m_TextSizeMax.Height, item.TextSize.Height);
				m_TickTextMargin = Math.Max(m_TickTextMargin, label.TextMargin);
			}
			if (m_TextSizeMax.IsEmpty) return;

			int width = (int)Math.Ceiling(TextWidthMinValue);
			if (TextWidthMinAuto)
			{
				width = Math.Max(width, MeasureText(g, m_TickMajor, GetTickText(min)).Width);
				width = Math.Max(width, MeasureText(g, m_TickMajor, GetTickText(max)).Width);
			}
			m_TextSizeMax.Width = Math.Max(m_TextSizeMax.Width, width);
		}

		/// <summary>
		/// The room a label of textSize takes along the scale; the height for an upright scale.
		/// </summary>
		protected virtual int TextExtent(Size textSize)
		{
			return textSize.Height;
		}

		/// <summary>
		/// The label of a tick at value.
		/// </summary>
		protected virtual string GetTickText(double value)
		{
			return m_TextFormatting.GetText(value);
		}
		#endregion

		#region Results and drawing helpers
		/// <summary>The ticks worked out by the last GenerateTicks.</summary>
		internal IList<ScaleTickItem> TickItems
		{
			get { return m_TickItems; }
		}

		/// <summary>The length of the longest tick generated: the depth of the band of ticks.</summary>
		internal int TickDepth
		{
			get { return m_TickDepth; }
		}

		/// <summary>The largest TextMargin of the labelled ticks generated.</summary>
		internal int TickTextMargin
		{
			get { return m_TickTextMargin; }
		}

		/// <summary>The width (at least the least width kept for labels) and height of the largest label; empty when no label is shown.</summary>
		internal Size TextSizeMax
		{
			get { return m_TextSizeMax; }
		}

		/// <summary>The font of label's labels: its own, the control's, or the default font.</summary>
		internal Font GetFont(ScaleTickLabel label)
		{
			Font font = label.Font;
			return font != null ? font : Control.DefaultFont;
		}

		/// <summary>The colour of label's labels: its own, the control's, or the default text colour.</summary>
		internal Color GetForeColor(ScaleTickLabel label)
		{
			Color color = label.ForeColor;
			return color.IsEmpty ? SystemColors.ControlText : color;
		}

		internal Size MeasureText(GraphicsAPI g, ScaleTickLabel label, string text)
		{
			return g.MeasureString(text, GetFont(label));
		}
		#endregion
	}
}

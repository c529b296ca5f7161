using System;
using System.ComponentModel;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The range of a linear scale, Min to Max (= Min + Span), and its mapping to pixels. The
	/// painting code sets the pixels of Min and Max (SetBounds) before it maps values; Reverse
	/// swaps the ends.
	/// </summary>
	[DefaultProperty("Span"), Description("The range of the scale.")]
	public class ScaleRangeLinear : SubClassBase, IScaleRangeLinear
	{
		#region Fields
		private double m_Min;
		private double m_Span;
		private bool m_Reverse;
		// Pixels of Min and Max, set while painting.
		private int m_PixelMin;
		private int m_PixelMax;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleRangeLinearEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Scale Range";
		}
		#endregion

		#region Constructor
		public ScaleRangeLinear()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Span = 100;
			Min = 0;
			Reverse = false;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeMin() { return PropertyShouldSerialize("Min"); }
		private void ResetMin() { PropertyReset("Min"); }
		/// <summary>
		/// The lowest value of the scale.
		/// </summary>
		[Description("The lowest value of the scale."), RefreshProperties(RefreshProperties.All)]
		public double Min
		{
			get { return m_Min; }
			set
			{
				PropertyUpdateDefault("Min", value);
				if (m_Min != value)
				{
					m_Min = value;
					DoPropertyChange(this, "Min");
				}
			}
		}

		private bool ShouldSerializeSpan() { return PropertyShouldSerialize("Span"); }
		private void ResetSpan() { PropertyReset("Span"); }
		/// <summary>
		/// The width of the scale, from Min to Max.
		/// </summary>
		[Description("The width of the scale, from Min to Max."), RefreshProperties(RefreshProperties.All)]
		public double Span
		{
			get { return m_Span; }
			set
			{
				PropertyUpdateDefault("Span", value);
				if (m_Span != value)
				{
					m_Span = value;
					DoPropertyChange(this, "Span");
				}
			}
		}

		/// <summary>
		/// The highest value of the scale, Min + Span.
		/// </summary>
		[Browsable(false)]
		public double Max
		{
			get { return m_Min + m_Span; }
		}

		private bool ShouldSerializeReverse() { return PropertyShouldSerialize("Reverse"); }
		private void ResetReverse() { PropertyReset("Reverse"); }
		/// <summary>
		/// Puts Max at the pixel of Min and Min at the pixel of Max.
		/// </summary>
		[Description("Puts Max where Min is and Min where Max is.")]
		public bool Reverse
		{
			get { return m_Reverse; }
			set
			{
				PropertyUpdateDefault("Reverse", value);
				if (m_Reverse != value)
				{
					m_Reverse = value;
					DoPropertyChange(this, "Reverse");
				}
			}
		}
		#endregion

		#region Pixel mapping
		/// <summary>
		/// Moves the pixels of both ends inward by pixels each.
		/// </summary>
		internal void OffsetBounds(int pixels)
		{
			int direction = m_PixelMax >= m_PixelMin ? 1 : -1;
			m_PixelMin += direction * pixels;
			m_PixelMax -= direction * pixels;
		}

		private int FractionToPixels(double fraction, bool reverseEnabled)
		{
			if (reverseEnabled && m_Reverse) fraction = 1 - fraction;
			return m_PixelMin + (int)Math.Round(fraction * (m_PixelMax - m_PixelMin));
		}

		void IScaleRangeLinear.SetBounds(int pixelMin, int pixelMax)
		{
			m_PixelMin = pixelMin;
			m_PixelMax = pixelMax;
		}

		int IScaleRangeLinear.ValueToPixels(double value)
		{
			return ValueToPixels(value, true);
		}

		int IScaleRangeLinear.ValueToPixels(double value, bool reverseEnabled)
		{
			return ValueToPixels(value, reverseEnabled);
		}

		int IScaleRangeLinear.PercentToPixels(double percent, bool reverseEnabled)
		{
			return FractionToPixels(percent, reverseEnabled);
		}

		int IScaleRangeLinear.PercentToSpanPixels(double percent)
		{
			return (int)Math.Round(percent * Math.Abs(m_PixelMax - m_PixelMin));
		}

		/// <summary>
		/// The pixel of value, between the bounds for values from Min to Max.
		/// </summary>
		internal int ValueToPixels(double value, bool reverseEnabled)
		{
			double fraction = m_Span == 0 ? 0 : (value - m_Min) / m_Span;
			return FractionToPixels(fraction, reverseEnabled);
		}
		#endregion
	}
}

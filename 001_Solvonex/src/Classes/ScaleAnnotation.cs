using System;
using System.ComponentModel;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The coordinates of an ObjectCanvas: the canvas's drawing area runs from OriginX to
	/// OriginX + SpanX left to right and from OriginY to OriginY + SpanY top to bottom, whatever
	/// its size in pixels. Items are placed in these units.
	/// </summary>
	[Description("The coordinates of an ObjectCanvas.")]
	public class ScaleAnnotation : SubClassBase, IScaleAnnotation
	{
		#region Fields
		private double m_OriginX;
		private double m_OriginY;
		private double m_SpanX;
		private double m_SpanY;
		private int m_PixelLeft;
		private int m_PixelTop;
		private int m_PixelWidth;
		private int m_PixelHeight;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleAnnotationEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Display";
		}
		#endregion

		#region Constructor
		public ScaleAnnotation()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			OriginX = 0;
			OriginY = 0;
			SpanX = 100;
			SpanY = 100;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeOriginX() { return PropertyShouldSerialize("OriginX"); }
		private void ResetOriginX() { PropertyReset("OriginX"); }
		/// <summary>
		/// The units at the left edge.
		/// </summary>
		[Description("The units at the left edge.")]
		public double OriginX
		{
			get { return m_OriginX; }
			set
			{
				PropertyUpdateDefault("OriginX", value);
				if (m_OriginX != value)
				{
					m_OriginX = value;
					DoPropertyChange(this, "OriginX");
				}
			}
		}

		private bool ShouldSerializeOriginY() { return PropertyShouldSerialize("OriginY"); }
		private void ResetOriginY() { PropertyReset("OriginY"); }
		/// <summary>
		/// The units at the top edge.
		/// </summary>
		[Description("The units at the top edge.")]
		public double OriginY
		{
			get { return m_OriginY; }
			set
			{
				PropertyUpdateDefault("OriginY", value);
				if (m_OriginY != value)
				{
					m_OriginY = value;
					DoPropertyChange(this, "OriginY");
				}
			}
		}

		private bool ShouldSerializeSpanX() { return PropertyShouldSerialize("SpanX"); }
		private void ResetSpanX() { PropertyReset("SpanX"); }
		/// <summary>
		/// The units across the width.
		/// </summary>
		[Description("The units across the width.")]
		public double SpanX
		{
			get { return m_SpanX; }
			set
			{
				PropertyUpdateDefault("SpanX", value);
				if (m_SpanX != value)
				{
					m_SpanX = value;
					DoPropertyChange(this, "SpanX");
				}
			}
		}

		private bool ShouldSerializeSpanY() { return PropertyShouldSerialize("SpanY"); }
		private void ResetSpanY() { PropertyReset("SpanY"); }
		/// <summary>
		/// The units down the height.
		/// </summary>
		[Description("The units down the height.")]
		public double SpanY
		{
			get { return m_SpanY; }
			set
			{
				PropertyUpdateDefault("SpanY", value);
				if (m_SpanY != value)
				{
					m_SpanY = value;
					DoPropertyChange(this, "SpanY");
				}
			}
		}
		#endregion

		#region Conversion
		/// <summary>
		/// The pixel column of x units.
		/// </summary>
		internal int UnitsToPixelsX(double x)
		{
			return m_PixelLeft + ToPixels(x - m_OriginX, m_SpanX, m_PixelWidth);
		}

		/// <summary>
		/// The pixel row of y units.
		/// </summary>
		internal int UnitsToPixelsY(double y)
		{
			return m_PixelTop + ToPixels(y - m_OriginY, m_SpanY, m_PixelHeight);
		}

		/// <summary>
		/// The units that a move of pixels across covers.
		/// </summary>
		internal double PixelsToSpanX(int pixels)
		{
			return m_PixelWidth == 0 ? 0 : pixels * m_SpanX / m_PixelWidth;
		}

		/// <summary>
		/// The units that a move of pixels down covers.
		/// </summary>
		internal double PixelsToSpanY(int pixels)
		{
			return m_PixelHeight == 0 ? 0 : pixels * m_SpanY / m_PixelHeight;
		}

		private static int ToPixels(double units, double span, int pixels)
		{
			return span == 0 ? 0 : (int)Math.Round(units * pixels / span);
		}
		#endregion

		#region IScaleAnnotation
		int IScaleAnnotation.PixelLeft { set { m_PixelLeft = value; } }
		int IScaleAnnotation.PixelTop { set { m_PixelTop = value; } }
		int IScaleAnnotation.PixelWidth { set { m_PixelWidth = value; } }
		int IScaleAnnotation.PixelHeight { set { m_PixelHeight = value; } }
		#endregion
	}
}

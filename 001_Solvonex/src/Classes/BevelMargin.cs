using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// A bevel frame set MarginEdge pixels in from the edge of an area, with Margin pixels kept
	/// free inside it for the content.
	/// </summary>
	[DefaultProperty("Style")]
	[Description("Controls the bevel frame drawn inside the control.")]
	public class BevelMargin : SubClassBase, IBevel
	{
		#region Fields
		private BevelStyle m_Style;
		private BevelThickness m_Thickness;
		private int m_MarginEdge;
		private int m_Margin;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.BevelMarginEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Bevel";
		}
		#endregion

		#region Constructor
		public BevelMargin()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Style = BevelStyle.Standard;
			Thickness = BevelThickness.Normal;
			MarginEdge = 3;
			Margin = 2;
			Visible = true;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// The shading of the frame.
		/// </summary>
		[Description("The shading of the frame.")]
		public BevelStyle Style
		{
			get { return m_Style; }
			set
			{
				PropertyUpdateDefault("Style", value);
				if (m_Style != value)
				{
					m_Style = value;
					DoPropertyChange(this, "Style");
				}
			}
		}

		private bool ShouldSerializeThickness() { return PropertyShouldSerialize("Thickness"); }
		private void ResetThickness() { PropertyReset("Thickness"); }
		/// <summary>
		/// How thick the frame is.
		/// </summary>
		[Description("How thick the frame is.")]
		public BevelThickness Thickness
		{
			get { return m_Thickness; }
			set
			{
				PropertyUpdateDefault("Thickness", value);
				if (m_Thickness != value)
				{
					m_Thickness = value;
					DoPropertyChange(this, "Thickness");
				}
			}
		}

		private bool ShouldSerializeMarginEdge() { return PropertyShouldSerialize("MarginEdge"); }
		private void ResetMarginEdge() { PropertyReset("MarginEdge"); }
		/// <summary>
		/// The pixels between the edge of the area and the outside of the frame.
		/// </summary>
		[Description("The pixels between the edge of the area and the frame.")]
		public int MarginEdge
		{
			get { return m_MarginEdge; }
			set
			{
				PropertyUpdateDefault("MarginEdge", value);
				if (m_MarginEdge != value)
				{
					m_MarginEdge = value;
					DoPropertyChange(this, "MarginEdge");
				}
			}
		}

		private bool ShouldSerializeMargin() { return PropertyShouldSerialize("Margin"); }
		private void ResetMargin() { PropertyReset("Margin"); }
		/// <summary>
		/// The pixels kept free inside the frame, between it and the content.
		/// </summary>
		[Description("The pixels kept free inside the frame.")]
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

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the frame is drawn.
		/// </summary>
		[Description("Whether the frame is drawn.")]
		public bool Visible
		{
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}

		/// <summary>
		/// The frame's width in pixels: 2 for Normal, a third of MarginEdge (at least 1) for
		/// OneThirdMargin.
		/// </summary>
		private int FrameThickness
		{
			get
			{
				if (Thickness == BevelThickness.OneThirdMargin) return System.Math.Max(1, MarginEdge / 3);
				return 2;
			}
		}
		#endregion

		#region Draw
		/// <summary>
		/// Draws the frame MarginEdge inside r, shaded from backColor. The light falls across the
		/// orientation: from the top for Horizontal, from the left for Vertical.
		/// </summary>
		void IBevel.Draw(PaintArgs p, Rectangle r, Color backColor, Orientation orientation)
		{
			if (!Visible) return;
			r.Inflate(-MarginEdge, -MarginEdge);
			float lightAngle = orientation == Orientation.Horizontal ? 90f : 0f;
			BevelThick.DrawRing(p, r, ShapeBasic.Square, Style, FrameThickness, backColor, lightAngle);
		}
		#endregion
	}
}

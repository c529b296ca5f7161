/*
 * Holds the style and colour of a sliding scale's background strip and paints it into the
 * rectangle the control passes to Draw. The Rectangle style gives a flat fill with a darker
 * outline; any other style gives a gradient between a brightened and a darkened shade of Color.
 */
using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The strip behind a sliding scale, painted as Style says in Color.
	/// </summary>
	[DefaultProperty("Style"), Description("The strip behind a sliding scale.")]
	public class SlidingScaleBackground : SubClassBase, ISlidingScaleBackground
	{
		#region Fields
		private SlidingScaleBackgroundStyle m_Style;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.SlidingScaleBackgroundEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Scale Background";
		}
		#endregion

		#region Constructor
		public SlidingScaleBackground()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Color = Color.Empty;
			Style = SlidingScaleBackgroundStyle.BGStyleAuto;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the strip; Empty uses the control's colour.
		/// </summary>
		[Description("The colour of the strip; Empty uses the control's colour.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// How the strip is painted.
		/// </summary>
		[Description("How the strip is painted.")]
		public SlidingScaleBackgroundStyle Style
		{
			get { return m_Style; }
			set
			{
				PropertyUpdateDefault("Style", value);
				// The default is recorded on every set, but DoPropertyChange runs only when the
				// style really differs, so assigning the same value again raises no change.
				if (m_Style != value)
				{
					m_Style = value;
					DoPropertyChange(this, "Style");
				}
			}
		}
		#endregion

		#region ISlidingScaleBackground
		void ISlidingScaleBackground.Draw(PaintArgs p, Rectangle r)
		{
			// The fill, outline and gradient shades are all derived from this one colour.
			Color color = Color;
			// Only Rectangle is tested here, so the default BGStyleAuto and any other style fall
			// through to the gradient.
			if (m_Style == SlidingScaleBackgroundStyle.Rectangle)
			{
				p.Graphics.FillRectangle(p.Graphics.Brush(color), r);
				p.Graphics.DrawRectangle(p.Graphics.Pen(iColors.Darken2(color)), iRectangle.ToPenRectangle(r));
			}
			else
			{
				p.Graphics.DrawGradientRect(iColors.ToBright(color), iColors.Darken1(color), r, true, true, false);
			}
		}
		#endregion
	}
}

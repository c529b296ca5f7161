using System;
using System.ComponentModel;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The range of an angular scale, Min to Max (= Min + Span), laid over an arc that starts at
	/// AngleMin and sweeps AngleSpan degrees. AngleMin is read as on a dial: 0 at the top, growing
	/// clockwise, so 225 is the lower left. Reverse puts Max at the start of the arc.
	/// </summary>
	[DefaultProperty("Span"), Description("The range of the scale and the arc it lies on.")]
	public class ScaleRangeAngular : ScaleRangeLinear, IScaleRangeAngular
	{
		#region Fields
		private double m_AngleMin;
		private double m_AngleSpan;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleRangeAngularEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Scale Range";
		}
		#endregion

		#region Constructor
		/// <summary>
		/// ScaleRangeLinear's constructor sets the defaults, these too.
		/// </summary>
		protected override void SetDefaults()
		{
			base.SetDefaults();
			AngleMin = 225;
			AngleSpan = 270;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeAngleMin() { return PropertyShouldSerialize("AngleMin"); }
		private void ResetAngleMin() { PropertyReset("AngleMin"); }
		/// <summary>
		/// The angle in degrees where the arc starts: 0 at the top, growing clockwise.
		/// </summary>
		[Description("The angle in degrees where the arc starts: 0 at the top, growing clockwise.")]
		public double AngleMin
		{
			get { return m_AngleMin; }
			set
			{
				PropertyUpdateDefault("AngleMin", value);
				if (m_AngleMin != value)
				{
					m_AngleMin = value;
					DoPropertyChange(this, "AngleMin");
				}
			}
		}

		private bool ShouldSerializeAngleSpan() { return PropertyShouldSerialize("AngleSpan"); }
		private void ResetAngleSpan() { PropertyReset("AngleSpan"); }
		/// <summary>
		/// The degrees the arc sweeps clockwise from AngleMin (counter-clockwise when negative).
		/// </summary>
		[Description("The degrees the arc sweeps clockwise from AngleMin.")]
		public double AngleSpan
		{
			get { return m_AngleSpan; }
			set
			{
				PropertyUpdateDefault("AngleSpan", value);
				if (m_AngleSpan != value)
				{
					m_AngleSpan = value;
					DoPropertyChange(this, "AngleSpan");
				}
			}
		}
		#endregion

		#region Angle mapping
		/// <summary>
		/// The screen angle (Math2's: 0 along +x, clockwise) where the arc starts.
		/// </summary>
		private double ScreenAngleMin
		{
			get { return m_AngleMin - 90; }
		}

		/// <summary>
		/// The screen angle (Math2's: 0 along +x, clockwise) of value; values outside the range lie
		/// beyond the ends of the arc.
		/// </summary>
		public double ValueToAngle(double value)
		{
			double fraction = Span == 0 ? 0 : (value - Min) / Span;
			if (Reverse) fraction = 1 - fraction;
			return ScreenAngleMin + fraction * m_AngleSpan;
		}

		/// <summary>
		/// The value at a screen angle (Math2's: 0 along +x, clockwise). An angle in the gap between
		/// the ends of the arc gives a value beyond the nearer end.
		/// </summary>
		public double AngleToValue(double angle)
		{
			double sweep = Math.Abs(m_AngleSpan);
			double direction = m_AngleSpan < 0 ? -1 : 1;
			double along = Math2.AngleNormalized(direction * (angle - ScreenAngleMin));
			// Past the middle of the gap the angle is nearer the start: count it backwards.
			if (along > sweep + (360 - sweep) / 2) along -= 360;
			double fraction = sweep == 0 ? 0 : along / sweep;
			if (Reverse) fraction = 1 - fraction;
			return Min + fraction * Span;
		}
		#endregion
	}
}

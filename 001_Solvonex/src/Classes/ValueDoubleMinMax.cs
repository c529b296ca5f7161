using System;
using System.ComponentModel;

using Solvonex.Delegates;

namespace Solvonex.Classes
{
	/// <summary>
	/// A double value kept between Min and Max. Setting AsDouble clamps the number into that
	/// range; a new value raises Changing, is stored, raises Changed and lets the control repaint.
	/// </summary>
	[DefaultProperty("AsDouble")]
	public class ValueDoubleMinMax : ValueBase<double>
	{
		#region Fields
		private double m_Min;
		private double m_Max;
		#endregion

		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueDoubleEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueDoubleEventHandler Changed;

		protected override void OnChange(bool before, double value)
		{
			ValueDoubleEventHandler handler = before ? Changing : Changed;
			if (handler != null) handler(this, new ValueDoubleEventArgs(value));
		}
		#endregion

		#region Constructor
		public ValueDoubleMinMax() : base("AsDouble")
		{
			DoCreate();
		}

		/// <summary>
		/// The range starts as wide as a double goes, so no value is clamped until Min or Max is
		/// set.
		/// </summary>
		protected override void SetDefaults()
		{
			base.SetDefaults();
			Min = double.MinValue;
			Max = double.MaxValue;
			AsDouble = 0;
		}
		#endregion

		#region AsDouble
		private bool ShouldSerializeAsDouble() { return PropertyShouldSerialize("AsDouble"); }
		private void ResetAsDouble() { PropertyReset("AsDouble"); }
		/// <summary>
		/// The value; a number below Min is stored as Min and one above Max as Max.
		/// </summary>
		[Description("")]
		public double AsDouble
		{
			get { return StoredValue; }
			set { SetValue(value); }
		}

		/// <summary>
		/// Clamps the number into Min..Max before it is set.
		/// </summary>
		protected override void SetValue(double value)
		{
			if (value > m_Max) value = m_Max;
			if (value < m_Min) value = m_Min;
			base.SetValue(value);
		}
		#endregion

		#region Min
		private bool ShouldSerializeMin() { return PropertyShouldSerialize("Min"); }
		private void ResetMin() { PropertyReset("Min"); }
		/// <summary>
		/// The lowest value AsDouble takes. Setting it leaves the present value as it is.
		/// </summary>
		[Description("")]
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
		#endregion

		#region Max
		private bool ShouldSerializeMax() { return PropertyShouldSerialize("Max"); }
		private void ResetMax() { PropertyReset("Max"); }
		/// <summary>
		/// The highest value AsDouble takes. Setting it leaves the present value as it is.
		/// </summary>
		[Description("")]
		public double Max
		{
			get { return m_Max; }
			set
			{
				PropertyUpdateDefault("Max", value);
				if (m_Max != value)
				{
					m_Max = value;
					DoPropertyChange(this, "Max");
				}
			}
		}
		#endregion
	}
}

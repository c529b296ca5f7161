using System;
using System.ComponentModel;
using System.Globalization;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Turns a double into display text: a number rounded by Precision and PrecisionStyle, or a
	/// date and time, followed by UnitsText.
	/// </summary>
	[DefaultProperty("Precision")]
	[Description("Controls how a number is turned into text.")]
	public class TextFormatDouble : SubClassBase
	{
		#region Fields
		private int m_Precision;
		private PrecisionStyle m_PrecisionStyle;
		private TextFormatDoubleStyle m_Style;
		private string m_UnitsText;
		private string m_DateTimeFormat;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.TextFormatDoubleEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Text Format";
		}
		#endregion

		#region Constructor
		public TextFormatDouble()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Precision = 2;
			PrecisionStyle = PrecisionStyle.Automatic;
			Style = TextFormatDoubleStyle.NoScientific;
			UnitsText = "";
			DateTimeFormat = "hh:mm:ss";
		}
		#endregion

		#region Properties
		private bool ShouldSerializePrecision() { return PropertyShouldSerialize("Precision"); }
		private void ResetPrecision() { PropertyReset("Precision"); }
		/// <summary>
		/// Decimal places or significant digits, as PrecisionStyle says.
		/// </summary>
		[Description("Decimal places or significant digits, as PrecisionStyle says.")]
		public int Precision
		{
			get { return m_Precision; }
			set
			{
				PropertyUpdateDefault("Precision", value);
				if (m_Precision != value)
				{
					m_Precision = value;
					DoPropertyChange(this, "Precision");
				}
			}
		}

		private bool ShouldSerializePrecisionStyle() { return PropertyShouldSerialize("PrecisionStyle"); }
		private void ResetPrecisionStyle() { PropertyReset("PrecisionStyle"); }
		/// <summary>
		/// How Precision is read.
		/// </summary>
		[Description("How Precision is read.")]
		public PrecisionStyle PrecisionStyle
		{
			get { return m_PrecisionStyle; }
			set
			{
				PropertyUpdateDefault("PrecisionStyle", value);
				if (m_PrecisionStyle != value)
				{
					m_PrecisionStyle = value;
					DoPropertyChange(this, "PrecisionStyle");
				}
			}
		}

		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// A plain number, a number with an exponent, or a date and time.
		/// </summary>
		[Description("A plain number, a number with an exponent, or a date and time.")]
		public TextFormatDoubleStyle Style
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

		private bool ShouldSerializeUnitsText() { return PropertyShouldSerialize("UnitsText"); }
		private void ResetUnitsText() { PropertyReset("UnitsText"); }
		/// <summary>
		/// Text put after the number, such as " Hz" or "%".
		/// </summary>
		[Description("Text put after the number.")]
		public string UnitsText
		{
			get { return m_UnitsText; }
			set
			{
				PropertyUpdateDefault("UnitsText", value);
				if (m_UnitsText != value)
				{
					m_UnitsText = value;
					DoPropertyChange(this, "UnitsText");
				}
			}
		}

		private bool ShouldSerializeDateTimeFormat() { return PropertyShouldSerialize("DateTimeFormat"); }
		private void ResetDateTimeFormat() { PropertyReset("DateTimeFormat"); }
		/// <summary>
		/// The date and time format string used by the Time style; empty uses the long time
		/// pattern of the current culture.
		/// </summary>
		[Description("The date and time format used by the Time style.")]
		public string DateTimeFormat
		{
			get { return m_DateTimeFormat; }
			set
			{
				PropertyUpdateDefault("DateTimeFormat", value);
				if (m_DateTimeFormat != value)
				{
					m_DateTimeFormat = value;
					DoPropertyChange(this, "DateTimeFormat");
				}
			}
		}
		#endregion

		#region Formatting
		/// <summary>
		/// The text for value, UnitsText included. With the Time style value is an OLE Automation
		/// date (DateTime.ToOADate).
		/// </summary>
		public string GetText(double value)
		{
			string text;
			if (double.IsNaN(value) || double.IsInfinity(value))
				text = value.ToString(CultureInfo.CurrentCulture);
			else if (Style == TextFormatDoubleStyle.Time)
				text = GetTimeText(value);
			else if (Style == TextFormatDoubleStyle.Scientific)
				text = GetScientificText(value);
			else
				text = GetNumberText(value);

			return text + UnitsText;
		}

		/// <summary>
		/// A date outside the range DateTime can hold is shown as a plain number.
		/// </summary>
		private string GetTimeText(double value)
		{
			DateTime dateTime;
			try
			{
				dateTime = DateTime.FromOADate(value);
			}
			catch (ArgumentException)
			{
				return GetNumberText(value);
			}

			if (DateTimeFormat == null || DateTimeFormat.Length == 0)
				return dateTime.ToString("T", CultureInfo.CurrentCulture);
			return dateTime.ToString(DateTimeFormat, CultureInfo.CurrentCulture);
		}

		/// <summary>
		/// The number without an exponent; whole digits are always kept.
		/// </summary>
		private string GetNumberText(double value)
		{
			int precision = Math.Max(0, Precision);

			switch (PrecisionStyle)
			{
				case PrecisionStyle.SignificantDigits:
					return value.ToString("F" + SignificantDecimals(value, precision).ToString(), CultureInfo.CurrentCulture);
				case PrecisionStyle.Automatic:
					return value.ToString(OptionalDecimalsFormat(precision), CultureInfo.CurrentCulture);
				default:
					return value.ToString("F" + Math.Min(precision, 99).ToString(), CultureInfo.CurrentCulture);
			}
		}

		/// <summary>
		/// One digit before the point and an exponent of at least two digits, e.g. "1.23E+04".
		/// </summary>
		private string GetScientificText(double value)
		{
			int precision = Math.Max(0, Math.Min(Precision, 99));
			string mantissa;

			switch (PrecisionStyle)
			{
				case PrecisionStyle.SignificantDigits:
					mantissa = precision > 1 ? "0." + new string('0', precision - 1) : "0";
					break;
				case PrecisionStyle.Automatic:
					mantissa = OptionalDecimalsFormat(precision);
					break;
				default:
					mantissa = precision > 0 ? "0." + new string('0', precision) : "0";
					break;
			}
			return value.ToString(mantissa + "E+00", CultureInfo.CurrentCulture);
		}

		/// <summary>
		/// The decimal places that give value its significant digits: 3 digits give 2 places for
		/// 3.14159, 0 for 314.159 and 3 for 0.0314159. Rounding first, so 9.996 counts as 10.0.
		/// </summary>
		private static int SignificantDecimals(double value, int digits)
		{
			if (digits < 1) digits = 1;
			if (value == 0) return Math.Min(digits - 1, 15);

			int decimals = DecimalsFor(value, digits);
			double rounded = Math.Round(value, decimals);
			if (rounded != 0) decimals = DecimalsFor(rounded, digits);
			return decimals;
		}

		private static int DecimalsFor(double value, int digits)
		{
			int exponent = (int)Math.Floor(Math.Log10(Math.Abs(value)));
			return Math.Max(0, Math.Min(digits - 1 - exponent, 15));
		}

		/// <summary>
		/// A custom format with up to places decimals and no trailing zeros, e.g. "0.##".
		/// </summary>
		private static string OptionalDecimalsFormat(int places)
		{
			places = Math.Min(places, 99);
			return places > 0 ? "0." + new string('#', places) : "0";
		}
		#endregion
	}
}

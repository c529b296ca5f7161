// Stands in for the tachometer display unit: the message codes, status bits and setup
// ("database") layout it shares with the host program, and their printed form.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace TachUnit
{
	/// <summary>
	/// Codes, bits, setup offsets, value encoding and frame descriptions.
	/// </summary>
	static class Protocol
	{
		#region Codes
		// Unit to host.
		public const byte DISPLAY_QUERY = 1, TACH_STATUS = 2, DATABASE_DOWNLOAD = 3, UNLOCK_REQUEST_DENIED = 4,
			UNLOCK_REQUEST_GRANTED = 5, DATABASE_UPLOAD_RECEIVED = 6, UNLOCK_CANCEL_RECEIVED = 7, ANALOG_OUTPUT_CAL_RECEIVED = 8;

		private static readonly string[] s_UnitCodes = { "?", "DISPLAY_QUERY", "TACH_STATUS", "DATABASE_DOWNLOAD",
			"UNLOCK_REQUEST_DENIED", "UNLOCK_REQUEST_GRANTED", "DATABASE_UPLOAD_RECEIVED", "UNLOCK_CANCEL_RECEIVED",
			"ANALOG_OUTPUT_CAL_RECEIVED" };

		// Host to unit.
		public const byte MSG_ERROR = 1, IDLE = 2, UNLOCK_REQUEST = 3, UNLOCKED = 4, DATABASE_UPLOAD = 5, DATABASE_RELOAD = 6,
			UNLOCK_CANCEL = 7, ALARM_RESET = 8, ALARM_RESET_INPUT_A = 9, ALARM_RESET_INPUT_B = 10, ALARM_HOLDOFF_ON = 11,
			ALARM_HOLDOFF_OFF = 12, VERIFY_MODE_ON = 13, VERIFY_MODE_OFF = 14, VERIFY_MODE_INFO = 15, DIAGNOSTICS_MODE_ON = 16,
			DIAGNOSTICS_MODE_OFF = 17, DIAGNOSTICS_MODE_INFO = 18, MANUAL_ANALOG_OUTPUT_COUNTS = 19,
			MANUAL_ANALOG_OUTPUT_CURRENT = 20, ANALOG_OUTPUT_CAL_UPLOAD = 21;

		private static readonly string[] s_HostCodes = { "OFFLINE", "MSG_ERROR", "IDLE", "UNLOCK_REQUEST", "UNLOCKED",
			"DATABASE_UPLOAD", "DATABASE_RELOAD", "UNLOCK_CANCEL", "ALARM_RESET", "ALARM_RESET_INPUT_A", "ALARM_RESET_INPUT_B",
			"ALARM_HOLDOFF_ON", "ALARM_HOLDOFF_OFF", "VERIFY_MODE_ON", "VERIFY_MODE_OFF", "VERIFY_MODE_INFO",
			"DIAGNOSTICS_MODE_ON", "DIAGNOSTICS_MODE_OFF", "DIAGNOSTICS_MODE_INFO", "MANUAL_ANALOG_OUTPUT_COUNTS",
			"MANUAL_ANALOG_OUTPUT_CURRENT", "ANALOG_OUTPUT_CAL_UPLOAD" };
		#endregion

		#region Status bits
		public const short DIG1 = 1, DIG2 = 2, RELAY1 = 4, RELAY2 = 8, INPUTA_OPEN = 16, INPUTB_OPEN = 32,
			INPUTA_OVERFLOW = 64, INPUTB_OVERFLOW = 128, VERIFY_MODE = 256, DIAGNOSTICS_MODE = 512, ALARM_HOLDOFF = 1024;

		private static readonly string[] s_StatusBits = { "Dig1", "Dig2", "Relay1", "Relay2", "A-open", "B-open",
			"A-overflow", "B-overflow", "verify", "diagnostics", "hold-off" };

		public static readonly string[] OutputNames = { "Dig 1", "Dig 2", "Relay 1", "Relay 2" };
		#endregion

		#region Setup layout
		public const int SETUP_SIZE = 181;
		public const int METER_MODE = 0, MODEL = 1, DIRECTION = 2, EQUATION = 3, EQUATION_UNITS = 4, LOGIC_LOW = 15,
			LOGIC_HIGH = 19, AVERAGING = 23, AVERAGING_PERIOD = 24, A_TYPE = 28, A_MIN_FREQUENCY = 29, A_NORMALIZATION = 33,
			A_UNITS = 37, B_TYPE = 48, B_MIN_FREQUENCY = 49, B_NORMALIZATION = 53, B_UNITS = 57, COUNTER_A_TYPE = 68,
			COUNTER_A_PRESET = 69, COUNTER_B_TYPE = 73, COUNTER_B_PRESET = 74, OUTPUTS = 78, OUTPUT_SIZE = 19,
			ANALOG_SOURCE = 154, ANALOG_RANGE = 155, ANALOG_MIN = 156, ANALOG_MAX = 160, SECURITY_CODE = 164,
			VERIFY_A = 173, VERIFY_B = 177;
		// Offsets within one output's block.
		public const int OUT_SOURCE = 0, OUT_LATCH = 1, OUT_ON_DELAY = 2, OUT_OFF_DELAY = 6, OUT_SWITCHING = 10,
			OUT_SETPOINT1 = 11, OUT_SETPOINT2 = 15;
		public const int UNITS_SIZE = 11, CODE_SIZE = 9;

		/// <summary>
		/// Equations, numbered in the order the host declares them.
		/// </summary>
		public static readonly string[] Equations = { "PERIOD_A", "FREQUENCY_A", "PERIOD_B", "FREQUENCY_B",
			"DIFF_PERIOD_A_MINUS_B", "DIFF_PERIOD_B_MINUS_A", "DIFF_FREQUENCY_A_MINUS_B", "DIFF_FREQUENCY_B_MINUS_A",
			"RATIO_PERIOD_A_TO_B", "RATIO_PERIOD_B_TO_A", "RATIO_FREQUENCY_A_TO_B", "RATIO_FREQUENCY_B_TO_A",
			"ANGLE_B_WITH_RESPECT_TO_A" };
		#endregion

		#region Values
		// Floats are 4-byte IEEE singles and shorts 2 bytes, both low byte first.
		public static float GetFloat(byte[] bytes, int index) { return BitConverter.ToSingle(bytes, index); }
		public static short GetShort(byte[] bytes, int index) { return BitConverter.ToInt16(bytes, index); }
		public static void PutFloat(byte[] bytes, int index, float value) { BitConverter.GetBytes(value).CopyTo(bytes, index); }
		public static void PutShort(byte[] bytes, int index, short value) { BitConverter.GetBytes(value).CopyTo(bytes, index); }

		/// <summary>
		/// ASCII text up to the first zero byte of a field.
		/// </summary>
		public static string GetText(byte[] bytes, int index, int size)
		{
			int length = 0;
			while (length < size && bytes[index + length] != 0)
				length++;
			return Encoding.ASCII.GetString(bytes, index, length);
		}

		public static void PutText(byte[] bytes, int index, int size, string text)
		{
			Array.Clear(bytes, index, size);
			Encoding.ASCII.GetBytes(text, 0, Math.Min(text.Length, size - 1), bytes, index);
		}

		public static string Num(double value)
		{
			return value.ToString("G6", CultureInfo.InvariantCulture);
		}
		#endregion

		#region Descriptions
		public static string StatusBits(int bits)
		{
			List<string> names = new List<string>();
			for (int i = 0; i < s_StatusBits.Length; i++)
				if ((bits & (1 << i)) != 0)
					names.Add(s_StatusBits[i]);
			return "0x" + bits.ToString("X4") + " [" + string.Join(" ", names.ToArray()) + "]";
		}

		public static string DescribeUnitFrame(Frame frame)
		{
			string name = frame.Code < s_UnitCodes.Length ? s_UnitCodes[frame.Code] : "code " + frame.Code;
			byte[] p = frame.Payload;
			if (frame.Code == TACH_STATUS && p.Length == 14)
				return name + " A=" + Num(GetFloat(p, 0)) + " B=" + Num(GetFloat(p, 4)) + " Eq=" + Num(GetFloat(p, 8))
					+ " status=" + StatusBits(GetShort(p, 12));
			if (frame.Code == DATABASE_DOWNLOAD && p.Length == SETUP_SIZE)
				return name + " " + DescribeSetup(p);
			return name + (p.Length > 0 ? " payload " + BitConverter.ToString(p) : "");
		}

		public static string DescribeHostFrame(Frame frame)
		{
			string name = frame.Code < s_HostCodes.Length ? s_HostCodes[frame.Code] : "code " + frame.Code;
			byte[] p = frame.Payload;
			switch (frame.Code)
			{
				case DATABASE_UPLOAD:
					if (p.Length == SETUP_SIZE)
						return name + " " + DescribeSetup(p);
					break;
				case VERIFY_MODE_INFO:
					if (p.Length == 8)
						return name + " A=" + Num(GetFloat(p, 0)) + " B=" + Num(GetFloat(p, 4));
					break;
				case DIAGNOSTICS_MODE_INFO:
					if (p.Length == 1)
						return name + " outputs=" + StatusBits(p[0] & 0x0F);
					break;
				case MANUAL_ANALOG_OUTPUT_COUNTS:
					if (p.Length == 2)
						return name + " counts=" + GetShort(p, 0);
					break;
				case MANUAL_ANALOG_OUTPUT_CURRENT:
					if (p.Length == 4)
						return name + " mA=" + Num(GetFloat(p, 0));
					break;
				case ANALOG_OUTPUT_CAL_UPLOAD:
					if (p.Length == 20)
						return name + " posSlope=" + Num(GetFloat(p, 0)) + " posOffset=" + Num(GetFloat(p, 4)) + " negSlope="
							+ Num(GetFloat(p, 8)) + " negOffset=" + Num(GetFloat(p, 12)) + " breakpoint=" + Num(GetFloat(p, 16));
					break;
				default:
					if (p.Length == 0)
						return name;
					break;
			}
			return name + " payload(" + p.Length + ") " + BitConverter.ToString(p);
		}

		public static string DescribeSetup(byte[] s)
		{
			StringBuilder text = new StringBuilder();
			text.Append("mode=" + (s[METER_MODE] == 1 ? "Counter" : s[METER_MODE] == 0 ? "Tachometer" : s[METER_MODE].ToString()));
			text.Append(" model=" + s[MODEL] + " direction=" + s[DIRECTION]);
			text.Append(" equation=" + (s[EQUATION] < Equations.Length ? Equations[s[EQUATION]] : s[EQUATION].ToString()));
			text.Append(" '" + GetText(s, EQUATION_UNITS, UNITS_SIZE) + "'");
			text.Append(" logic=" + Num(GetFloat(s, LOGIC_LOW)) + ".." + Num(GetFloat(s, LOGIC_HIGH)) + "V");
			text.Append(" averaging=" + s[AVERAGING] + "/" + Num(GetFloat(s, AVERAGING_PERIOD)) + "s");
			text.Append("\n    A: type=" + (s[A_TYPE] == 1 ? "Frequency" : "Period") + " minF=" + Num(GetFloat(s, A_MIN_FREQUENCY))
				+ " norm=" + Num(GetFloat(s, A_NORMALIZATION)) + " '" + GetText(s, A_UNITS, UNITS_SIZE) + "' counter type="
				+ s[COUNTER_A_TYPE] + " preset=" + Num(GetFloat(s, COUNTER_A_PRESET)));
			text.Append("\n    B: type=" + (s[B_TYPE] == 1 ? "Frequency" : "Period") + " minF=" + Num(GetFloat(s, B_MIN_FREQUENCY))
				+ " norm=" + Num(GetFloat(s, B_NORMALIZATION)) + " '" + GetText(s, B_UNITS, UNITS_SIZE) + "' counter type="
				+ s[COUNTER_B_TYPE] + " preset=" + Num(GetFloat(s, COUNTER_B_PRESET)));
			for (int i = 0; i < 4; i++)
			{
				int o = OUTPUTS + i * OUTPUT_SIZE;
				text.Append("\n    " + OutputNames[i] + ": source=" + s[o + OUT_SOURCE] + " latch=" + s[o + OUT_LATCH]
					+ " delays=" + Num(GetFloat(s, o + OUT_ON_DELAY)) + "/" + Num(GetFloat(s, o + OUT_OFF_DELAY))
					+ "s switching=" + s[o + OUT_SWITCHING] + " setpoints=" + Num(GetFloat(s, o + OUT_SETPOINT1))
					+ "/" + Num(GetFloat(s, o + OUT_SETPOINT2)));
			}
			text.Append("\n    analog: source=" + s[ANALOG_SOURCE] + " range=" + s[ANALOG_RANGE] + " scale="
				+ Num(GetFloat(s, ANALOG_MIN)) + ".." + Num(GetFloat(s, ANALOG_MAX)));
			text.Append(" code='" + GetText(s, SECURITY_CODE, CODE_SIZE) + "' verify A=" + Num(GetFloat(s, VERIFY_A))
				+ " B=" + Num(GetFloat(s, VERIFY_B)));
			return text.ToString();
		}
		#endregion
	}
}

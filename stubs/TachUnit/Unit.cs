// Stands in for the tachometer display unit: what it holds (its setup, input signals,
// outputs and analog output) and how it answers the host.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace TachUnit
{
	/// <summary>
	/// The unit's state. The setup is the 181-byte database the host sends; the readings,
	/// outputs and analog output are worked out from it and from the input signals.
	/// </summary>
	class Unit
	{
		#region Constants
		/// <summary>
		/// Inputs faster than this overflow (Hz).
		/// </summary>
		private const double MAX_INPUT_FREQUENCY = 100000;
		/// <summary>
		/// The uncalibrated output stage: mA per count (1.3% over nominal) and mA at zero counts.
		/// </summary>
		private const double DAC_MA_PER_COUNT = 20.0 / 32767 * 1.013, DAC_MA_OFFSET = 0.035;
		#endregion

		#region Fields
		public readonly byte[] Setup = new byte[Protocol.SETUP_SIZE];

		// Input signals, set from the command line and stdin. Forward means the direction bit
		// is high, or A leads B.
		public double FrequencyA, FrequencyB, Phase;
		public bool OpenA, OpenB, Forward = true;
		/// <summary>
		/// The unit is being set up from elsewhere, so unlock requests are denied.
		/// </summary>
		public bool Busy;
		public bool BadChecksum;

		// Modes set by the host.
		private bool m_Verify, m_Diagnostics, m_HoldOff;
		private double m_VerifyA, m_VerifyB;
		private int m_ForcedOutputs;

		// Outputs: in alarm, and since when the condition has differed from that.
		private readonly bool[] m_Active = new bool[4];
		private readonly DateTime[] m_Since = new DateTime[4];

		// Counter mode pulses, and the input samples being averaged (time, A, B).
		private double m_PulsesA, m_PulsesB;
		private DateTime m_LastUpdate = DateTime.UtcNow;
		private readonly List<double[]> m_Samples = new List<double[]>();

		// Analog output: calibration (posSlope, posOffset, negSlope, negOffset, breakpoint;
		// counts per mA), and the host's manual drive while it calibrates.
		private readonly float[] m_Calibration = { 32767 / 20f, 0, 32767 / 20f, 0, 0 };
		private int? m_ManualCounts;
		private float? m_ManualCurrent;

		// Latest readings.
		private double m_InputA, m_InputB, m_Equation;
		private short m_Status;

		// Frames to send before the next status, and the last frame sent.
		private readonly Queue<Frame> m_Pending = new Queue<Frame>();
		private Frame m_Last;
		#endregion

		#region Setup
		/// <summary>
		/// The setup before the host sends one: tachometer, equation FREQUENCY_A, both inputs
		/// frequency in Hz, Dig 1 in alarm above 1000 (released below 950), other outputs off.
		/// </summary>
		public Unit(byte model)
		{
			Setup[Protocol.MODEL] = model;
			Setup[Protocol.EQUATION] = 1;
			Protocol.PutText(Setup, Protocol.EQUATION_UNITS, Protocol.UNITS_SIZE, "Hz");
			Protocol.PutFloat(Setup, Protocol.LOGIC_LOW, 0.8f);
			Protocol.PutFloat(Setup, Protocol.LOGIC_HIGH, 2.0f);
			Protocol.PutFloat(Setup, Protocol.AVERAGING_PERIOD, 1f);
			foreach (int input in new int[] { Protocol.A_TYPE, Protocol.B_TYPE })
			{
				Setup[input] = 1;
				Protocol.PutFloat(Setup, input + 1, 0.5f);
				Protocol.PutFloat(Setup, input + 5, 1f);
				Protocol.PutText(Setup, input + 9, Protocol.UNITS_SIZE, "Hz");
			}
			Setup[Protocol.OUTPUTS + Protocol.OUT_SOURCE] = 1;
			Protocol.PutFloat(Setup, Protocol.OUTPUTS + Protocol.OUT_SETPOINT1, 1000f);
			Protocol.PutFloat(Setup, Protocol.OUTPUTS + Protocol.OUT_SETPOINT2, 950f);
			Protocol.PutFloat(Setup, Protocol.ANALOG_MAX, 1000f);
		}

		/// <summary>
		/// Takes the setup from a .db file as the host saves it: a size byte, then the setup.
		/// </summary>
		public void LoadSetup(string path)
		{
			byte[] file = File.ReadAllBytes(path);
			if (file.Length < 1 + Protocol.SETUP_SIZE || file[0] != Protocol.SETUP_SIZE)
				throw new InvalidDataException(path + " does not hold a " + Protocol.SETUP_SIZE + "-byte setup");
			Array.Copy(file, 1, Setup, 0, Protocol.SETUP_SIZE);
			TakeVerifyValues();
		}

		public void SetSecurityCode(string code)
		{
			Protocol.PutText(Setup, Protocol.SECURITY_CODE, Protocol.CODE_SIZE, code);
		}

		private void TakeVerifyValues()
		{
			m_VerifyA = F(Protocol.VERIFY_A);
			m_VerifyB = F(Protocol.VERIFY_B);
		}

		private float F(int offset)
		{
			return Protocol.GetFloat(Setup, offset);
		}
		#endregion

		#region Frames to send
		public void Queue(byte code)
		{
			m_Pending.Enqueue(new Frame(code, null));
		}

		public void QueueSetup()
		{
			m_Pending.Enqueue(new Frame(Protocol.DATABASE_DOWNLOAD, (byte[])Setup.Clone()));
		}

		/// <summary>
		/// The next frame: one waiting to go, else a fresh status.
		/// </summary>
		public Frame NextFrame()
		{
			if (m_Pending.Count > 0)
				m_Last = m_Pending.Dequeue();
			else
			{
				Update();
				byte[] payload = new byte[14];
				Protocol.PutFloat(payload, 0, (float)m_InputA);
				Protocol.PutFloat(payload, 4, (float)m_InputB);
				Protocol.PutFloat(payload, 8, (float)m_Equation);
				Protocol.PutShort(payload, 12, m_Status);
				m_Last = new Frame(Protocol.TACH_STATUS, payload);
			}
			return m_Last;
		}
		#endregion

		#region Readings
		/// <summary>
		/// Works out the readings, outputs and status bits for now.
		/// </summary>
		private void Update()
		{
			DateTime now = DateTime.UtcNow;
			double elapsed = (now - m_LastUpdate).TotalSeconds;
			m_LastUpdate = now;

			// In verify mode the host's values stand in for the input signals.
			double fa = m_Verify ? m_VerifyA : OpenA ? 0 : FrequencyA;
			double fb = m_Verify ? m_VerifyB : OpenB ? 0 : FrequencyB;
			if (Setup[Protocol.AVERAGING] == 1)
			{
				m_Samples.Add(new double[] { now.Ticks, fa, fb });
				m_Samples.RemoveAll(s => now.Ticks - s[0] > F(Protocol.AVERAGING_PERIOD) * TimeSpan.TicksPerSecond);
				fa = 0;
				fb = 0;
				foreach (double[] s in m_Samples)
				{
					fa += s[1] / m_Samples.Count;
					fb += s[2] / m_Samples.Count;
				}
			}
			else
				m_Samples.Clear();

			bool openA = fa <= 0 || fa < F(Protocol.A_MIN_FREQUENCY), overflowA = fa > MAX_INPUT_FREQUENCY;
			bool openB = fb <= 0 || fb < F(Protocol.B_MIN_FREQUENCY), overflowB = fb > MAX_INPUT_FREQUENCY;
			bool validA = !openA && !overflowA, validB = !openB && !overflowB;

			// Normalized period and frequency; the direction signs input A.
			double sign = DirectionSign();
			double normA = F(Protocol.A_NORMALIZATION), normB = F(Protocol.B_NORMALIZATION);
			double periodA = validA ? sign * normA / fa : 0, frequencyA = validA ? sign * normA * fa : 0;
			double periodB = validB ? normB / fb : 0, frequencyB = validB ? normB * fb : 0;

			if (Setup[Protocol.METER_MODE] == 1)
			{
				// Counter: counts from the preset, by the pulses seen, normalized.
				m_PulsesA += validA ? sign * fa * elapsed : 0;
				m_PulsesB += validB ? fb * elapsed : 0;
				m_InputA = F(Protocol.COUNTER_A_PRESET) + Math.Round(m_PulsesA) * normA;
				m_InputB = F(Protocol.COUNTER_B_PRESET) + Math.Round(m_PulsesB) * normB;
			}
			else
			{
				m_InputA = Setup[Protocol.A_TYPE] == 0 ? periodA : frequencyA;
				m_InputB = Setup[Protocol.B_TYPE] == 0 ? periodB : frequencyB;
			}

			double[] equations = { periodA, frequencyA, periodB, frequencyB, periodA - periodB, periodB - periodA,
				frequencyA - frequencyB, frequencyB - frequencyA, Ratio(periodA, periodB), Ratio(periodB, periodA),
				Ratio(frequencyA, frequencyB), Ratio(frequencyB, frequencyA), validA && validB ? Phase : 0 };
			m_Equation = Setup[Protocol.EQUATION] < equations.Length ? equations[Setup[Protocol.EQUATION]] : 0;

			UpdateOutputs(now);

			int bits = 0;
			for (int i = 0; i < 4; i++)
				if (m_Diagnostics ? (m_ForcedOutputs & (1 << i)) != 0 : m_Active[i])
					bits |= 1 << i;
			if (openA) bits |= Protocol.INPUTA_OPEN;
			if (openB) bits |= Protocol.INPUTB_OPEN;
			if (overflowA) bits |= Protocol.INPUTA_OVERFLOW;
			if (overflowB) bits |= Protocol.INPUTB_OVERFLOW;
			if (m_Verify) bits |= Protocol.VERIFY_MODE;
			if (m_Diagnostics) bits |= Protocol.DIAGNOSTICS_MODE;
			if (m_HoldOff) bits |= Protocol.ALARM_HOLDOFF;
			m_Status = (short)bits;
		}

		private static double Ratio(double a, double b)
		{
			return b == 0 ? 0 : a / b;
		}

		/// <summary>
		/// Directions 1 and 2 take the direction bit (high, low), 3 and 4 the phase (A leads B,
		/// B leads A) as forward.
		/// </summary>
		private double DirectionSign()
		{
			switch (Setup[Protocol.DIRECTION])
			{
				case 1:
				case 3:
					return Forward ? 1 : -1;
				case 2:
				case 4:
					return Forward ? -1 : 1;
				default:
					return 1;
			}
		}

		/// <summary>
		/// An output goes into alarm when its source passes setpoint 1 (above for switching 0
		/// and 2, below for 1 and 3) and leaves it when the source comes back past setpoint 2,
		/// each after its delay. A latched alarm stays until reset. Hold-off keeps all out of
		/// alarm. Energize or de-energize only decides the coil, which is not shown.
		/// </summary>
		private void UpdateOutputs(DateTime now)
		{
			for (int i = 0; i < 4; i++)
			{
				int o = Protocol.OUTPUTS + i * Protocol.OUTPUT_SIZE;
				byte source = Setup[o + Protocol.OUT_SOURCE];
				if (source == 0 || m_HoldOff)
				{
					m_Active[i] = false;
					m_Since[i] = DateTime.MinValue;
					continue;
				}
				double value = source == 1 ? m_InputA : source == 2 ? m_Equation : m_InputB;
				double setpoint1 = F(o + Protocol.OUT_SETPOINT1), setpoint2 = F(o + Protocol.OUT_SETPOINT2);
				bool condition;
				if (Setup[o + Protocol.OUT_SWITCHING] % 2 == 0)
					condition = m_Active[i] ? value > Math.Min(setpoint1, setpoint2) : value > setpoint1;
				else
					condition = m_Active[i] ? value < Math.Max(setpoint1, setpoint2) : value < setpoint1;

				if (condition == m_Active[i] || (m_Active[i] && Setup[o + Protocol.OUT_LATCH] == 1))
				{
					m_Since[i] = DateTime.MinValue;
					continue;
				}
				if (m_Since[i] == DateTime.MinValue)
					m_Since[i] = now;
				double delay = F(o + (condition ? Protocol.OUT_ON_DELAY : Protocol.OUT_OFF_DELAY));
				if ((now - m_Since[i]).TotalSeconds >= delay)
				{
					m_Active[i] = condition;
					m_Since[i] = DateTime.MinValue;
				}
			}
		}

		/// <summary>
		/// Takes outputs out of alarm: all of them (source -1) or those on one source.
		/// </summary>
		private void ResetOutputs(int source)
		{
			for (int i = 0; i < 4; i++)
				if (source < 0 || Setup[Protocol.OUTPUTS + i * Protocol.OUTPUT_SIZE] == source)
				{
					m_Active[i] = false;
					m_Since[i] = DateTime.MinValue;
				}
		}
		#endregion

		#region Analog output
		/// <summary>
		/// The output current: as the host drives it while calibrating, else the source scaled
		/// from min..max onto the range (0-20, 4-20 or -20..20 mA); 0 when off.
		/// </summary>
		public double AnalogOutput()
		{
			if (m_ManualCounts.HasValue)
				return Dac(m_ManualCounts.Value);
			if (m_ManualCurrent.HasValue)
				return Dac(CountsFor(m_ManualCurrent.Value));
			byte source = Setup[Protocol.ANALOG_SOURCE];
			if (source == 0)
				return 0;
			double value = source == 1 ? m_InputA : source == 2 ? m_InputB : m_Equation;
			double low = Setup[Protocol.ANALOG_RANGE] == 1 ? 4 : Setup[Protocol.ANALOG_RANGE] == 2 ? -20 : 0;
			double min = F(Protocol.ANALOG_MIN), max = F(Protocol.ANALOG_MAX);
			double fraction = max == min ? 0 : Math.Max(0, Math.Min(1, (value - min) / (max - min)));
			return Dac(CountsFor(low + fraction * (20 - low)));
		}

		private int CountsFor(double milliamps)
		{
			double counts = milliamps >= m_Calibration[4]
				? m_Calibration[0] * milliamps + m_Calibration[1]
				: m_Calibration[2] * milliamps + m_Calibration[3];
			return (int)Math.Round(Math.Max(-32767, Math.Min(32767, counts)));
		}

		private static double Dac(int counts)
		{
			return counts * DAC_MA_PER_COUNT + DAC_MA_OFFSET;
		}
		#endregion

		#region Answers
		/// <summary>
		/// Acts on the host's reply; returns a note to print with it, or "".
		/// </summary>
		public string Answer(Frame reply)
		{
			byte[] p = reply.Payload;
			string note = "";
			bool manual = false;
			switch (reply.Code)
			{
				case Protocol.MSG_ERROR:
					// The host found a bad checksum: send the last frame again (correctly).
					if (m_Last != null)
						m_Pending.Enqueue(m_Last);
					return "";
				case Protocol.UNLOCK_REQUEST:
					Queue(Busy ? Protocol.UNLOCK_REQUEST_DENIED : Protocol.UNLOCK_REQUEST_GRANTED);
					break;
				case Protocol.DATABASE_UPLOAD:
					if (p.Length == Protocol.SETUP_SIZE)
					{
						p.CopyTo(Setup, 0);
						TakeVerifyValues();
						Queue(Protocol.DATABASE_UPLOAD_RECEIVED);
						note = " -> setup kept";
					}
					break;
				case Protocol.DATABASE_RELOAD:
					QueueSetup();
					break;
				case Protocol.UNLOCK_CANCEL:
					Queue(Protocol.UNLOCK_CANCEL_RECEIVED);
					break;
				case Protocol.ALARM_RESET:
					ResetOutputs(-1);
					break;
				case Protocol.ALARM_RESET_INPUT_A:
					m_PulsesA = 0;
					ResetOutputs(1);
					break;
				case Protocol.ALARM_RESET_INPUT_B:
					m_PulsesB = 0;
					ResetOutputs(3);
					break;
				case Protocol.ALARM_HOLDOFF_ON:
				case Protocol.ALARM_HOLDOFF_OFF:
					m_HoldOff = reply.Code == Protocol.ALARM_HOLDOFF_ON;
					break;
				case Protocol.VERIFY_MODE_ON:
				case Protocol.VERIFY_MODE_OFF:
					m_Verify = reply.Code == Protocol.VERIFY_MODE_ON;
					break;
				case Protocol.VERIFY_MODE_INFO:
					if (p.Length == 8)
					{
						Array.Copy(p, 0, Setup, Protocol.VERIFY_A, 8);
						TakeVerifyValues();
					}
					break;
				case Protocol.DIAGNOSTICS_MODE_ON:
				case Protocol.DIAGNOSTICS_MODE_OFF:
					m_Diagnostics = reply.Code == Protocol.DIAGNOSTICS_MODE_ON;
					m_ForcedOutputs = 0;
					break;
				case Protocol.DIAGNOSTICS_MODE_INFO:
					if (p.Length == 1)
						m_ForcedOutputs = p[0] & 0x0F;
					break;
				case Protocol.MANUAL_ANALOG_OUTPUT_COUNTS:
				case Protocol.MANUAL_ANALOG_OUTPUT_CURRENT:
					manual = true;
					m_ManualCounts = reply.Code == Protocol.MANUAL_ANALOG_OUTPUT_COUNTS && p.Length == 2 ? Protocol.GetShort(p, 0) : (int?)null;
					m_ManualCurrent = reply.Code == Protocol.MANUAL_ANALOG_OUTPUT_CURRENT && p.Length == 4 ? Protocol.GetFloat(p, 0) : (float?)null;
					note = " -> output " + AnalogOutput().ToString("0.000") + " mA";
					break;
				case Protocol.ANALOG_OUTPUT_CAL_UPLOAD:
					if (p.Length == 20)
					{
						for (int i = 0; i < 5; i++)
							m_Calibration[i] = Protocol.GetFloat(p, 4 * i);
						Queue(Protocol.ANALOG_OUTPUT_CAL_RECEIVED);
					}
					break;
			}
			if (!manual)
			{
				m_ManualCounts = null;
				m_ManualCurrent = null;
			}
			return note;
		}
		#endregion

		/// <summary>
		/// Setup, inputs, readings, outputs and analog output, for the "show" command.
		/// </summary>
		public string Describe()
		{
			StringBuilder text = new StringBuilder();
			text.AppendLine("setup: " + Protocol.DescribeSetup(Setup));
			text.AppendLine("inputs: A=" + Protocol.Num(FrequencyA) + "Hz" + (OpenA ? " open" : "") + " B=" + Protocol.Num(FrequencyB)
				+ "Hz" + (OpenB ? " open" : "") + " " + (Forward ? "forward" : "reverse") + " phase=" + Protocol.Num(Phase)
				+ (Busy ? " busy" : "") + (m_Verify ? " verify A=" + Protocol.Num(m_VerifyA) + " B=" + Protocol.Num(m_VerifyB) : ""));
			text.AppendLine("readings: A=" + Protocol.Num(m_InputA) + " B=" + Protocol.Num(m_InputB) + " Eq=" + Protocol.Num(m_Equation)
				+ " status=" + Protocol.StatusBits(m_Status));
			text.Append("analog output: " + AnalogOutput().ToString("0.000") + " mA; calibration " + string.Join(" ",
				Array.ConvertAll(m_Calibration, c => Protocol.Num(c))));
			return text.ToString();
		}
	}
}

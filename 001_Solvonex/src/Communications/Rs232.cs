using System;
using System.IO;
using System.IO.Ports;
using System.Runtime.InteropServices;

namespace Solvonex.Communications
{
	/// <summary>
	/// A serial port addressed by number, read a given count of bytes at a time.
	/// </summary>
	/// <remarks>
	/// Port n is COM&lt;n&gt; on Windows. Elsewhere it is the device path named by the
	/// environment variable COM&lt;n&gt; (for example one end of a pseudo-terminal pair), or
	/// else the system's own name for that port, /dev/ttyS&lt;n-1&gt;. A pseudo-terminal has no
	/// modem lines, so Mono's SerialPort fails to open it; it is then read and written as a
	/// file, keeping the line settings its maker gave it.
	/// </remarks>
	public class Rs232
	{
		#region Enums
		/// <summary>
		/// Parity bit, valued as System.IO.Ports.Parity.
		/// </summary>
		public enum DataParity
		{
			Parity_None = 0,
			Parity_Odd = 1,
			Parity_Even = 2,
			Parity_Mark = 3,
			Parity_Space = 4
		}

		/// <summary>
		/// Stop bits, valued as System.IO.Ports.StopBits.
		/// </summary>
		public enum DataStopBit
		{
			StopBit_1 = 1,
			StopBit_2 = 2,
			StopBit_1_5 = 3
		}
		#endregion

		#region Fields
		private SerialPort m_Port;
		/// <summary>
		/// Set instead of m_Port when the device is a pseudo-terminal.
		/// </summary>
		private FileStream m_Stream;
		private int m_Timeout = 500;
		private byte[] m_InputStream = new byte[0];
		#endregion

		#region Port names
		private static bool IsWindows
		{
			get
			{
				PlatformID platform = Environment.OSVersion.Platform;
				return platform != PlatformID.Unix && platform != PlatformID.MacOSX;
			}
		}

		/// <summary>
		/// The name that Open uses for port number n.
		/// </summary>
		private static string PortName(int port)
		{
			if (IsWindows)
				return "COM" + port;
			string path = Environment.GetEnvironmentVariable("COM" + port);
			if (path != null && path.Length != 0)
				return path;
			return "/dev/ttyS" + (port - 1);
		}

		/// <summary>
		/// True when the port that Open would open for number n is present.
		/// </summary>
		public static bool PortExists(int port)
		{
			string name = PortName(port);
			if (IsWindows)
				return Array.IndexOf(SerialPort.GetPortNames(), name) >= 0;
			return File.Exists(name);
		}
		#endregion

		#region Open and close
		/// <summary>
		/// Opens port n with the given settings; bufferSize sets both the receive and the
		/// transmit buffer. Throws when the port cannot be opened.
		/// </summary>
		public void Open(int port, int baudRate, int dataBits, DataParity parity, DataStopBit stopBit, int bufferSize)
		{
			Close();
			string name = PortName(port);
			SerialPort serialPort = new SerialPort(name, baudRate, (Parity)parity, dataBits, (StopBits)stopBit);
			serialPort.Handshake = Handshake.None;
			serialPort.ReadBufferSize = bufferSize;
			serialPort.WriteBufferSize = bufferSize;
			serialPort.ReadTimeout = m_Timeout;
			serialPort.WriteTimeout = m_Timeout;
			try
			{
				serialPort.Open();
				m_Port = serialPort;
			}
			catch (IOException)
			{
				// The modem-line request is what fails on a pseudo-terminal.
				if (IsWindows)
					throw;
				m_Stream = new FileStream(name, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1);
			}
		}

		public bool IsOpen
		{
			get { return m_Stream != null || (m_Port != null && m_Port.IsOpen); }
		}

		/// <summary>
		/// Closes the port; does nothing when it is not open.
		/// </summary>
		public void Close()
		{
			if (m_Port != null)
				m_Port.Close();
			if (m_Stream != null)
				m_Stream.Close();
			m_Port = null;
			m_Stream = null;
		}
		#endregion

		#region Read and write
		/// <summary>
		/// Longest wait, in milliseconds, for a Read or Write to finish.
		/// </summary>
		public int Timeout
		{
			get { return m_Timeout; }
			set
			{
				m_Timeout = value;
				if (m_Port != null)
				{
					m_Port.ReadTimeout = value;
					m_Port.WriteTimeout = value;
				}
			}
		}

		/// <summary>
		/// The bytes taken by the last Read.
		/// </summary>
		public byte[] InputStream
		{
			get { return m_InputStream; }
		}

		/// <summary>
		/// Waits for count bytes and puts them in InputStream; returns count, or -1 when the
		/// port is not open. When they do not all come within Timeout it throws an exception
		/// with the message "Read Error: Timeout error".
		/// </summary>
		public int Read(int count)
		{
			SerialPort serialPort = m_Port;
			FileStream stream = m_Stream;
			if (stream == null && (serialPort == null || !serialPort.IsOpen))
				return -1;
			byte[] buffer = new byte[count];
			int got = 0;
			DateTime end = DateTime.UtcNow.AddMilliseconds(m_Timeout);
			try
			{
				while (got < count)
				{
					if (serialPort != null)
						got += serialPort.Read(buffer, got, count - got);
					else
					{
						int wait = Math.Max(0, (int)(end - DateTime.UtcNow).TotalMilliseconds);
						if (!WaitForInput(stream, wait))
							throw new TimeoutException();
						int read = stream.Read(buffer, got, count - got);
						if (read == 0)
							throw new EndOfStreamException("Read Error: the port has closed");
						got += read;
					}
				}
			}
			catch (TimeoutException)
			{
				throw new IOException("Read Error: Timeout error");
			}
			m_InputStream = buffer;
			return count;
		}

		/// <summary>
		/// Sends the first count bytes of buffer.
		/// </summary>
		public void Write(byte[] buffer, int count)
		{
			if (m_Port != null)
				m_Port.Write(buffer, 0, count);
			else
			{
				m_Stream.Write(buffer, 0, count);
				m_Stream.Flush();
			}
		}
		#endregion

		#region Waiting on a pseudo-terminal
		[StructLayout(LayoutKind.Sequential)]
		private struct PollFd
		{
			public int Fd;
			public short Events;
			public short Revents;
		}

		private const short POLLIN = 1;

		[DllImport("libc", SetLastError = true)]
		private static extern int poll([In, Out] PollFd[] fds, UIntPtr count, int timeout);

		/// <summary>
		/// True when the stream has bytes to read, or ends, within timeout milliseconds.
		/// </summary>
		private static bool WaitForInput(FileStream stream, int timeout)
		{
			PollFd[] fds = new PollFd[1];
			fds[0].Fd = stream.SafeFileHandle.DangerousGetHandle().ToInt32();
			fds[0].Events = POLLIN;
			return poll(fds, (UIntPtr)1, timeout) > 0;
		}
		#endregion
	}
}

// Stands in for the tachometer display unit: its end of the serial line, carrying frames
// STX | LEN | ADDR | CODE | payload | CHK, where LEN = 4 + payload length and the bytes
// from LEN to CHK sum to zero (mod 256).
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;

namespace TachUnit
{
	/// <summary>
	/// One frame's code and payload.
	/// </summary>
	class Frame
	{
		public byte Code;
		public byte[] Payload;

		public Frame(byte code, byte[] payload)
		{
			Code = code;
			Payload = payload ?? new byte[0];
		}
	}

	/// <summary>
	/// Sends frames, and collects the host's frames on a reading thread.
	/// </summary>
	class Link
	{
		#region Fields
		private const byte STX = 2;
		private readonly FileStream m_Line;
		private readonly byte m_Address;
		private readonly Queue<Frame> m_Received = new Queue<Frame>();
		#endregion

		/// <summary>
		/// Opens the device at path (one end of the pseudo-terminal pair, which socat has set
		/// raw) and starts reading it.
		/// </summary>
		public Link(string path, byte address)
		{
			m_Line = new FileStream(path, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1);
			m_Address = address;
			Thread reader = new Thread(ReadLine);
			reader.IsBackground = true;
			reader.Start();
		}

		#region Sending
		/// <summary>
		/// Sends a frame and prints it; with badChecksum the checksum is sent off by one.
		/// </summary>
		public void Send(Frame frame, bool badChecksum, string note)
		{
			byte[] bytes = new byte[frame.Payload.Length + 5];
			bytes[0] = STX;
			bytes[1] = (byte)(frame.Payload.Length + 4);
			bytes[2] = m_Address;
			bytes[3] = frame.Code;
			frame.Payload.CopyTo(bytes, 4);
			int sum = 0;
			for (int i = 1; i < bytes.Length - 1; i++)
				sum += bytes[i];
			bytes[bytes.Length - 1] = (byte)(-sum + (badChecksum ? 1 : 0));
			m_Line.Write(bytes, 0, bytes.Length);
			m_Line.Flush();
			Print("->", Protocol.DescribeUnitFrame(frame) + (badChecksum ? " (bad checksum)" : "") + note);
		}
		#endregion

		#region Receiving
		/// <summary>
		/// The next frame from the host, or null when none comes within timeout milliseconds.
		/// </summary>
		public Frame Receive(int timeout)
		{
			DateTime end = DateTime.UtcNow.AddMilliseconds(timeout);
			lock (m_Received)
			{
				while (m_Received.Count == 0)
				{
					int wait = (int)(end - DateTime.UtcNow).TotalMilliseconds;
					if (wait <= 0)
						return null;
					Monitor.Wait(m_Received, wait);
				}
				return m_Received.Dequeue();
			}
		}

		/// <summary>
		/// Frames the bytes as the host does: skip to STX, take LEN bytes from LEN on. A partial
		/// frame is dropped after 500 ms. Frames for another address are ignored; frames with a
		/// bad checksum are printed and dropped.
		/// </summary>
		private void ReadLine()
		{
			byte[] chunk = new byte[256];
			List<byte> frame = null;
			DateTime started = DateTime.MinValue;
			while (true)
			{
				int count = m_Line.Read(chunk, 0, chunk.Length);
				if (count == 0)
				{
					Print("!!", "the line has closed");
					return;
				}
				for (int i = 0; i < count; i++)
				{
					if (frame != null && (DateTime.UtcNow - started).TotalMilliseconds > 500)
						frame = null;
					if (frame == null)
					{
						if (chunk[i] == STX)
						{
							frame = new List<byte>();
							started = DateTime.UtcNow;
						}
						continue;
					}
					frame.Add(chunk[i]);
					if (frame.Count < 2 || frame.Count < frame[0])
						continue;
					Take(frame.ToArray());
					frame = null;
				}
			}
		}

		private void Take(byte[] bytes)
		{
			int sum = 0;
			foreach (byte b in bytes)
				sum += b;
			if (bytes[1] != m_Address)
			{
				Print("<-", "frame for address " + bytes[1] + ", ignored");
				return;
			}
			if (bytes.Length < 4 || (sum & 0xFF) != 0)
			{
				Print("<-", "frame with bad checksum: " + BitConverter.ToString(bytes));
				return;
			}
			byte[] payload = new byte[bytes.Length - 4];
			Array.Copy(bytes, 3, payload, 0, payload.Length);
			lock (m_Received)
			{
				m_Received.Enqueue(new Frame(bytes[2], payload));
				Monitor.PulseAll(m_Received);
			}
		}
		#endregion

		public static void Print(string direction, string text)
		{
			Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") + " " + direction + " " + text);
		}
	}
}

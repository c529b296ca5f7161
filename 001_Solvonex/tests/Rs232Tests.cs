/*
 * Runs Rs232 against a pseudo-terminal pair that socat creates for each test, so bytes written at
 * one end are read at the other without hardware. The constructor starts socat, waits for both
 * links to appear and points COM91 and COM92 at them; Dispose kills socat and deletes the folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Solvonex.Communications;
using Xunit;

namespace Solvonex.Tests
{
	/// <summary>
	/// Rs232 over a socat pseudo-terminal pair, its ends named to ports 91 and 92 by the
	/// COM91 and COM92 environment variables.
	/// </summary>
	public class Rs232Tests : IDisposable
	{
		private readonly Process m_Socat;
		private readonly string m_Folder = Path.Combine(Path.GetTempPath(), "rs232-" + Guid.NewGuid().ToString("N"));

		public Rs232Tests()
		{
			Directory.CreateDirectory(m_Folder);
			string a = Path.Combine(m_Folder, "a"), b = Path.Combine(m_Folder, "b");
			m_Socat = Process.Start(new ProcessStartInfo("socat", "pty,raw,echo=0,link=" + a + " pty,raw,echo=0,link=" + b) { UseShellExecute = false });
			// Waits at most 50 times 100 ms, five seconds, for both links and carries on even if
			// they haven't appeared.
			for (int i = 0; i < 50 && !(File.Exists(a) && File.Exists(b)); i++)
				Thread.Sleep(100);
			Environment.SetEnvironmentVariable("COM91", a);
			Environment.SetEnvironmentVariable("COM92", b);
		}

		public void Dispose()
		{
			m_Socat.Kill();
			m_Socat.WaitForExit();
			Directory.Delete(m_Folder, true);
		}

		private static Rs232 Open(int port)
		{
			Rs232 rs232 = new Rs232();
			rs232.Open(port, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096);
			return rs232;
		}

		[Fact]
		public void BytesWrittenAtOneEndAreReadAtTheOther()
		{
			Assert.True(Rs232.PortExists(91));
			Assert.False(Rs232.PortExists(93));
			Rs232 host = Open(91), unit = Open(92);
			Assert.True(host.IsOpen);
			host.Timeout = 100;

			// Only the first count bytes go out.
			unit.Write(new byte[] { 2, 4, 3, 1, 0xF8, 0x55 }, 5);
			byte[] received = new byte[5];
			for (int i = 0; i < 5; i++)
			{
				// Each Read(1) returns the count read and leaves the byte at the front of
				// InputStream, so it is copied out before the next read.
				Assert.Equal(1, host.Read(1));
				received[i] = host.InputStream[0];
			}
			Assert.Equal(new byte[] { 2, 4, 3, 1, 0xF8 }, received);
			// With all five bytes consumed, the 100 ms Timeout makes the next read throw.
			Exception timeout = Assert.ThrowsAny<Exception>(() => host.Read(1));
			Assert.Equal("Read Error: Timeout error", timeout.Message);

			host.Close();
			unit.Close();
			Assert.False(host.IsOpen);
			// On a closed port Read returns -1 instead of throwing.
			Assert.Equal(-1, host.Read(1));
		}
	}
}

// Stands in for the tachometer display unit: polls the host with its status over a serial
// line (one end of a socat pseudo-terminal pair) and answers the host's replies. Input
// signals come from the command line and from commands on stdin.
using System;
using System.Globalization;
using System.Threading;

namespace TachUnit
{
	class Program
	{
		private const byte ADDRESS = 3;
		private const string USAGE =
@"usage: mono TachUnit.exe DEVICE [options]
  DEVICE          the unit's end of the pseudo-terminal pair, e.g. /tmp/ttyUnit
  --a HZ, --b HZ  input frequencies (default 0)
  --open-a, --open-b   input open (no signal)
  --rev           reverse direction (direction bit low, or B leads A)
  --phase DEG     phase of B against A
  --model N       tach model byte of the setup (default 0)
  --code TEXT     system security code of the setup
  --db FILE       setup from a .db file saved by the host
  --period MS     poll period (default 200)";
		private const string COMMANDS =
@"commands: a HZ | b HZ | open a|b | close a|b | fwd | rev | phase DEG | busy on|off
          query (send DISPLAY_QUERY) | db (send the setup) | bad (next frame with a bad checksum)
          show | help | quit";

		static int Main(string[] args)
		{
			if (args.Length == 0 || args[0].StartsWith("-"))
			{
				Console.WriteLine(USAGE);
				return 1;
			}
			byte model = 0;
			int period = 200;
			for (int i = 1; i < args.Length; i++)
				if (args[i] == "--model")
					model = byte.Parse(args[++i]);
			Unit unit = new Unit(model);
			for (int i = 1; i < args.Length; i++)
			{
				switch (args[i])
				{
					case "--a": unit.FrequencyA = Number(args[++i]); break;
					case "--b": unit.FrequencyB = Number(args[++i]); break;
					case "--open-a": unit.OpenA = true; break;
					case "--open-b": unit.OpenB = true; break;
					case "--rev": unit.Forward = false; break;
					case "--phase": unit.Phase = Number(args[++i]); break;
					case "--model": i++; break;
					case "--code": unit.SetSecurityCode(args[++i]); break;
					case "--db": unit.LoadSetup(args[++i]); break;
					case "--period": period = int.Parse(args[++i]); break;
					default:
						Console.WriteLine(USAGE);
						return 1;
				}
			}

			Link link = new Link(args[0], ADDRESS);
			Thread commands = new Thread(() => ReadCommands(unit));
			commands.IsBackground = true;
			commands.Start();
			Console.WriteLine(COMMANDS);

			// One frame per poll, then the host's reply. Replies that come later answer frames
			// already given up on (sent while the host was not listening, say): they are shown
			// and dropped, so each reply is taken as the answer to the frame just sent. Without
			// answers it polls once a second.
			bool online = false;
			while (true)
			{
				for (Frame late = link.Receive(0); late != null; late = link.Receive(0))
					Link.Print("<-", Protocol.DescribeHostFrame(late) + " (late, ignored)");
				lock (unit)
				{
					Frame frame = unit.NextFrame();
					link.Send(frame, unit.BadChecksum, "");
					unit.BadChecksum = false;
				}
				Frame reply = link.Receive(500);
				if (reply == null)
				{
					if (online)
						Link.Print("!!", "no reply from the host");
					online = false;
				}
				else
				{
					lock (unit)
					{
						online = true;
						Link.Print("<-", Protocol.DescribeHostFrame(reply) + unit.Answer(reply));
					}
				}
				Thread.Sleep(online ? period : 1000);
			}
		}

		private static double Number(string text)
		{
			return double.Parse(text, CultureInfo.InvariantCulture);
		}

		private static void ReadCommands(Unit unit)
		{
			string line;
			while ((line = Console.ReadLine()) != null)
			{
				string[] words = line.Trim().ToLowerInvariant().Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
				if (words.Length == 0)
					continue;
				string argument = words.Length > 1 ? words[1] : "";
				try
				{
					lock (unit)
					{
						switch (words[0])
						{
							case "a": unit.FrequencyA = Number(argument); break;
							case "b": unit.FrequencyB = Number(argument); break;
							case "open":
							case "close":
								if (argument == "a") unit.OpenA = words[0] == "open";
								else if (argument == "b") unit.OpenB = words[0] == "open";
								else Console.WriteLine(COMMANDS);
								break;
							case "fwd": unit.Forward = true; break;
							case "rev": unit.Forward = false; break;
							case "phase": unit.Phase = Number(argument); break;
							case "busy": unit.Busy = argument != "off"; break;
							case "query": unit.Queue(Protocol.DISPLAY_QUERY); break;
							case "db": unit.QueueSetup(); break;
							case "bad": unit.BadChecksum = true; break;
							case "show": Console.WriteLine(unit.Describe()); break;
							case "quit": Environment.Exit(0); break;
							default: Console.WriteLine(COMMANDS); break;
						}
					}
				}
				catch (FormatException)
				{
					Console.WriteLine("not a number: " + argument);
				}
			}
		}
	}
}

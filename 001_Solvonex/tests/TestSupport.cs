using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Example;

namespace Solvonex.Tests
{
	/// <summary>
	/// What the tests share: making and painting a control, sending it mouse and key events,
	/// running the message loop, reaching non-public members, the ticks a scale worked out, and
	/// walking the pages of an editor window. Test files take it in with `using static`.
	/// </summary>
	internal static class TestSupport
	{
		#region Reflection
		private const BindingFlags Internal = BindingFlags.Instance | BindingFlags.NonPublic;

		/// <summary>Calls a non-public method of target.</summary>
		public static object Call(object target, string method, params object[] args)
		{
			return target.GetType().GetMethod(method, Internal).Invoke(target, args);
		}

		/// <summary>Reads a non-public property or field of target.</summary>
		public static object Get(object target, string name)
		{
			PropertyInfo property = target.GetType().GetProperty(name, Internal);
			return property != null ? property.GetValue(target, null) : target.GetType().GetField(name, Internal).GetValue(target);
		}

		/// <summary>A control of the given type, made behind its licence check.</summary>
		public static ControlBase Create(Type type)
		{
			return (ControlBase)typeof(BehindCheck).GetMethod("Create").MakeGenericMethod(type).Invoke(null, null);
		}
		#endregion

		#region Painting
		/// <summary>Paints the control to a new bitmap (which also lays out the hit areas its mouse code tests).</summary>
		public static Bitmap Paint(Control control)
		{
			Bitmap bitmap = new Bitmap(control.Width, control.Height);
			control.DrawToBitmap(bitmap, new Rectangle(0, 0, control.Width, control.Height));
			return bitmap;
		}

		public static Color PixelAt(Control control, int x, int y)
		{
			using (Bitmap bitmap = Paint(control)) return bitmap.GetPixel(x, y);
		}

		/// <summary>The same colour, alpha aside.</summary>
		public static bool Same(Color a, Color b)
		{
			return a.R == b.R && a.G == b.G && a.B == b.B;
		}

		public static bool IsRed(Color c) { return c.R > 200 && c.G < 60 && c.B < 60; }
		public static bool IsBlue(Color c) { return c.B > c.R + 60 && c.B > c.G + 60; }

		/// <summary>
		/// The ticks the display worked out last: value, label (null when none) and kind.
		/// </summary>
		public static List<Tuple<double, string, ScaleTick>> Ticks(ScaleDisplayBase display)
		{
			List<Tuple<double, string, ScaleTick>> ticks = new List<Tuple<double, string, ScaleTick>>();
			foreach (object item in (IEnumerable)Get(display, "TickItems"))
				ticks.Add(Tuple.Create((double)Get(item, "Value"), (string)Get(item, "Text"), (ScaleTick)Get(item, "Tick")));
			return ticks;
		}

		/// <summary>The values of the ticks of one kind, in order.</summary>
		public static double[] Values(ScaleDisplayBase display, ScaleTick kind)
		{
			return Ticks(display).Where(t => t.Item3 == kind).Select(t => Math.Round(t.Item1, 6)).OrderBy(v => v).ToArray();
		}
		#endregion

		#region Input
		public static MouseEventArgs Mouse(int x, int y)
		{
			return new MouseEventArgs(MouseButtons.Left, 1, x, y, 0);
		}

		/// <summary>Raises a Control event through its protected On... method.</summary>
		private static void Raise(Control control, string method, EventArgs e)
		{
			typeof(Control).GetMethod(method, Internal).Invoke(control, new object[] { e });
		}

		public static void Press(Control control, int x, int y) { Raise(control, "OnMouseDown", Mouse(x, y)); }
		public static void Move(Control control, int x, int y) { Raise(control, "OnMouseMove", new MouseEventArgs(MouseButtons.Left, 0, x, y, 0)); }
		public static void Release(Control control, int x, int y) { Raise(control, "OnMouseUp", Mouse(x, y)); }
		public static void Press(Control control, Point p) { Press(control, p.X, p.Y); }
		public static void Move(Control control, Point p) { Move(control, p.X, p.Y); }
		public static void Release(Control control, Point p) { Release(control, p.X, p.Y); }

		/// <summary>Paints the control, to lay out its hit areas, then presses and releases at (x, y).</summary>
		public static void Click(Control control, int x, int y)
		{
			Paint(control).Dispose();
			Press(control, x, y);
			Release(control, x, y);
		}

		public static void Wheel(Control control, int delta)
		{
			Raise(control, "OnMouseWheel", new MouseEventArgs(MouseButtons.None, 0, control.Width / 2, control.Height / 2, delta));
		}

		public static void Key(Control control, Keys key)
		{
			Raise(control, "OnKeyDown", new KeyEventArgs(key));
			Raise(control, "OnKeyUp", new KeyEventArgs(key));
		}

		public static void KeyDown(Control control, Keys key) { Raise(control, "OnKeyDown", new KeyEventArgs(key)); }
		public static void KeyUp(Control control, Keys key) { Raise(control, "OnKeyUp", new KeyEventArgs(key)); }

		/// <summary>Runs the message loop (and so the timers) until done or the time is up.</summary>
		public static bool PumpUntil(Func<bool> done, int milliseconds)
		{
			Stopwatch watch = Stopwatch.StartNew();
			while (!done() && watch.ElapsedMilliseconds < milliseconds)
			{
				Application.DoEvents();
				Thread.Sleep(5);
			}
			return done();
		}

		/// <summary>One step of the animation's timer.</summary>
		public static void Tick(Animation animation)
		{
			Call(animation, "Timer_Tick", null, EventArgs.Empty);
		}
		#endregion

		#region Editor windows
		/// <summary>The editor window of the control, shown.</summary>
		public static EditorWindow Open(object value)
		{
			EditorWindow window = new EditorWindow(value);
			window.Show();
			return window;
		}

		/// <summary>The one root node of the window's page tree.</summary>
		public static TreeNode Root(EditorWindow window)
		{
			return window.Controls.OfType<TreeView>().Single().Nodes.Cast<TreeNode>().Single();
		}

		public static PlugInStandard Page(TreeNode node)
		{
			return (PlugInStandard)node.Tag;
		}

		/// <summary>Every node below node, depth first.</summary>
		public static IEnumerable<TreeNode> Below(TreeNode node)
		{
			foreach (TreeNode child in node.Nodes)
			{
				yield return child;
				foreach (TreeNode grandChild in Below(child)) yield return grandChild;
			}
		}

		public static T Find<T>(Control parent, string name) where T : Control
		{
			return (T)parent.Controls.Find(name, true).Single();
		}

		/// <summary>Every control inside parent, depth first.</summary>
		public static IEnumerable<Control> AllControls(Control parent)
		{
			foreach (Control child in parent.Controls)
			{
				yield return child;
				foreach (Control grandChild in AllControls(child)) yield return grandChild;
			}
		}
		#endregion
	}
}

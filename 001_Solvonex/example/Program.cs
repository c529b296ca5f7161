using System;
using System.ComponentModel;
using System.Reflection;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;

namespace Solvonex.Example
{
	/// <summary>
	/// Shows one control, chosen by name, with a property grid and an "Editor..." button that opens
	/// the control's editor window as the designer's verb does. A licensed control is made behind
	/// its licence check, as a try.
	/// Usage: SolvonexExample.exe ControlName [screenshot.png]
	/// </summary>
	public static class Program
	{
		[STAThread]
		public static int Main(string[] args)
		{
			if (args.Length < 1)
			{
				Console.Error.WriteLine("usage: SolvonexExample.exe ControlName [screenshot.png]");
				return 2;
			}
			Type type = FindControlType(args[0]);
			if (type == null)
			{
				Console.Error.WriteLine("No control named " + args[0]);
				return 2;
			}
			Application.EnableVisualStyles();
			ControlBase control = Create(type);
			control.Location = new Point(8, 8);

			Form form = new Form();
			form.Text = type.Name;
			form.ClientSize = new Size(640, 420);
			PropertyGrid grid = new PropertyGrid();
			grid.SelectedObject = control;
			grid.SetBounds(340, 8, 292, 370);
			Button editor = new Button();
			editor.Text = "Editor...";
			editor.SetBounds(340, 386, 100, 26);
			editor.Click += delegate
			{
				new UITypeEditorGeneric().EditValue(null, null, control);
				grid.Refresh();
			};
			form.Controls.AddRange(new Control[] { control, grid, editor });

			if (args.Length > 1)
			{
				string file = args[1];
				Timer timer = new Timer();
				timer.Interval = 700;
				timer.Tick += delegate
				{
					timer.Stop();
					using (Bitmap bitmap = new Bitmap(form.ClientSize.Width, form.ClientSize.Height))
					using (Graphics graphics = Graphics.FromImage(bitmap))
					{
						graphics.CopyFromScreen(form.PointToScreen(Point.Empty), Point.Empty, form.ClientSize);
						bitmap.Save(file, System.Drawing.Imaging.ImageFormat.Png);
					}
					form.Close();
				};
				form.Shown += delegate { timer.Start(); };
			}
			Application.Run(form);
			return 0;
		}

		/// <summary>
		/// Finds a ControlBase type of the library or the Standard controls by its short name.
		/// </summary>
		private static Type FindControlType(string name)
		{
			Assembly[] assemblies = { typeof(ControlBase).Assembly, typeof(Solvonex.Instrumentation.Standard.SolvonexLicenseProviderStd).Assembly };
			foreach (Assembly assembly in assemblies)
				foreach (Type type in assembly.GetTypes())
					if (type.Name == name && typeof(ControlBase).IsAssignableFrom(type) && !type.IsAbstract)
						return type;
			return null;
		}

		/// <summary>
		/// Makes the control: behind its licence check when it has one.
		/// </summary>
		private static ControlBase Create(Type type)
		{
			if (Attribute.IsDefined(type, typeof(LicenseProviderAttribute)))
				return (ControlBase)typeof(BehindCheck).GetMethod("Create").MakeGenericMethod(type).Invoke(null, null);
			return (ControlBase)Activator.CreateInstance(type);
		}
	}
}

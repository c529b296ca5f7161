#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Drawing.Drawing2D;
	using System.Windows.Forms;

	using Solvonex.Classes;
	using Solvonex.Delegates;

	#endregion

	#region public class Led

	/// <summary>
	/// A round LED: lime while Value is true, a dim shade of lime while it is false.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("Led"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class Led : ValueControlBase<ValueBoolean, bool>
	{
		#region private variables...

		private static readonly Color	ColorActive = Color.Lime;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Led";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed.
		/// </summary>
		[Category("Solvonex")]
		public event ValueBooleanEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public Led() : base()
		{
			DoCreate();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			base.CreateObjects();

			Value.Changed += new ValueBooleanEventHandler(OnValueChanged);
		}
		#endregion

		#region protected methods
		protected override Size GetDefaultSize()
		{
			return new Size(32, 32);
		}
		#endregion

		#region private methods

		private void OnValueChanged(object sender, ValueBooleanEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#region DoPaint
		/// <summary>
		/// Draws the LED as the largest circle that fits, centred, with a darker rim.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			int size = Math.Min(p.Width, p.Height) - 1;
			if(size > 0)
				DrawLed(p, new Rectangle(p.Left + (p.Width - size) / 2, p.Top + (p.Height - size) / 2, size, size));
		}
		#endregion

		/// <summary>
		/// Draws the LED as a circle in r: lime while Value is true, a dim lime while it is false,
		/// with a darker rim.
		/// </summary>
		protected void DrawLed(PaintArgs p, Rectangle r)
		{
			Color color = Value.AsBoolean ? ColorActive : iColors.ToOffColor(ColorActive);

			p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
			p.Graphics.FillEllipse(p.Graphics.Brush(color), r);
			p.Graphics.DrawEllipse(p.Graphics.Pen(iColors.Darken2(color)), r);
		}

		#endregion
	}
	#endregion
}
#endregion

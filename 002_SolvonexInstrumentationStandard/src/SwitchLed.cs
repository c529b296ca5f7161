#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;

	using Solvonex.Classes;

	#endregion

	#region public class SwitchLed

	/// <summary>
	/// A push button with an LED and a caption (Text). Each click, or the space bar, turns Value
	/// over; the LED is lit while Value is true.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("SwitchLed"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class SwitchLed : Led
	{
		protected override string GetPlugInTitle()
		{
			return "Switch Led";
		}

		#region public constructor and destructor

		/// <summary>
		/// Default constructor; the Led constructor builds the control.
		/// </summary>
		public SwitchLed() : base()
		{
		}
		#endregion

		#region protected methods
		protected override Size GetDefaultSize()
		{
			return new Size(72, 32);
		}

		/// <summary>
		/// The caption is drawn by the control, so a new one repaints it.
		/// </summary>
		protected override void OnTextChanged(EventArgs e)
		{
			base.OnTextChanged(e);
			DoPropertyChange(this, "Text");
		}
		#endregion

		#region private methods

		#region protected event handlers

		/// <summary>
		/// The button goes down under the mouse; it turns over when the mouse comes up.
		/// </summary>
		protected override void InternalOnMouseLeft(MouseEventArgs e)
		{
			this.IsMouseDown = true;
		}

		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			if(!this.IsMouseDown)
				return;

			this.IsMouseDown = false;
			Value.AsBoolean = !Value.AsBoolean;
		}

		protected override void InternalOnKeyDown(KeyEventArgs e)
		{
			if(e.KeyCode == Keys.Space)
				this.IsKeyDown = true;
		}

		protected override void InternalOnKeyUp(KeyEventArgs e)
		{
			if(e.KeyCode != Keys.Space || !this.IsKeyDown)
				return;

			this.IsKeyDown = false;
			Value.AsBoolean = !Value.AsBoolean;
		}

		/// <summary>
		/// The focus rectangle comes and goes with the focus.
		/// </summary>
		protected override void InternalOnGotFocus(EventArgs e)
		{
			CodeInvalidate(this);
		}

		protected override void InternalOnLostFocus(EventArgs e)
		{
			this.IsMouseDown = false;
			this.IsKeyDown = false;
			CodeInvalidate(this);
		}
		#endregion

		#region DoPaint
		/// <summary>
		/// Draws a raised (or, while held down, sunken) button face with the LED at the left and
		/// the caption beside it.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			ControlPaint.DrawBorder3D(p.Graphics.Graphics, p.DrawRectangle, this.IsDown ? Border3DStyle.Sunken : Border3DStyle.Raised);

			// The LED fills the height inside a 6 pixel margin; a pressed button shifts its
			// content by one pixel.
			int offset = this.IsDown ? 1 : 0;
			int size = p.Height - 12;
			if(size > 0)
				DrawLed(p, new Rectangle(p.Left + 6 + offset, p.Top + 6 + offset, size, size));

			DrawStringFormat f = DrawStringFormat.GenericDefault;
			f.Alignment = StringAlignment.Near;
			f.LineAlignment = StringAlignment.Center;
			Rectangle textRectangle = new Rectangle(p.Left + 12 + Math.Max(size, 0) + offset, p.Top + offset, p.Width - 14 - Math.Max(size, 0), p.Height);
			p.Graphics.DrawString(this.Text, this.Font, p.Graphics.Brush(this.ForeColor), textRectangle, f);

			if(this.Focused)
			{
				Rectangle focus = p.DrawRectangle;
				focus.Inflate(-3, -3);
				p.Graphics.DrawFocusRectangle(focus, this.BackColor);
			}
		}
		#endregion

		#endregion
	}
	#endregion
}
#endregion

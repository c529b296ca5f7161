#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;

	using Solvonex.Classes;
	using Solvonex.Delegates;

	#endregion

	#region public class SwitchPanel

	/// <summary>
	/// A slide switch with Panel.PositionCount positions, the first at the bottom, each labelled
	/// with its PositionText. Value is the 0-based position; each click, or the space bar, moves
	/// the switch to the next position, from the last back to the first.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("SwitchPanel"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class SwitchPanel : ValueControlBase<ValueInteger, int>
	{
		#region private variables...

		private SwitchPanelPositions	m_Panel;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Switch Panel";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed.
		/// </summary>
		[Category("Solvonex")]
		public event ValueIntegerEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public SwitchPanel() : base()
		{
			DoCreate();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			base.CreateObjects();

			m_Panel = new SwitchPanelPositions();
			AddSubClass(Panel);

			Value.Changed += new ValueIntegerEventHandler(OnValueChanged);
		}
		#endregion

		#region protected methods
		protected override Size GetDefaultSize()
		{
			return new Size(66, 84);
		}
		#endregion

		#region public properties

		#region Panel

		private bool ShouldSerializePanel() { return Panel.ShouldSerialize(); }
		private void ResetPanel() { Panel.ResetToDefault(); }
		/// <summary>
		/// The number of positions and their labels.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("Panel properties")]
		public SwitchPanelPositions Panel
		{
			get { return m_Panel; }
		}
		#endregion

		#endregion

		#region private methods

		#region protected event handlers

		/// <summary>
		/// Moves the switch one position on, from the last back to the first.
		/// </summary>
		private void NextPosition()
		{
			Value.AsInteger = (Value.AsInteger + 1) % this.Panel.PositionCount;
		}

		protected override void InternalOnMouseLeft(MouseEventArgs e)
		{
			this.IsMouseDown = true;
		}

		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			if(!this.IsMouseDown)
				return;

			this.IsMouseDown = false;
			NextPosition();
		}

		protected override void InternalOnKeyDown(KeyEventArgs e)
		{
			if(e.KeyCode == Keys.Space)
				NextPosition();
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
			CodeInvalidate(this);
		}

		private void OnValueChanged(object sender, ValueIntegerEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}
		#endregion

		#region DoPaint
		/// <summary>
		/// Draws a sunken slot in the left third with the knob at the present position, and the
		/// position labels to the right of it, one row per position.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			int count = this.Panel.PositionCount;
			int rowHeight = p.Height / count;
			int slotWidth = p.Width / 3;
			if(rowHeight <= 0 || slotWidth <= 0)
				return;

			Graphics g = p.Graphics.Graphics;
			int slotCenter = p.Left + slotWidth / 2;

			// The slot runs from the middle of the bottom row to the middle of the top row.
			Rectangle slot = new Rectangle(slotCenter - 3, p.Top + rowHeight / 2, 6, (count - 1) * rowHeight);
			p.Graphics.FillRectangle(p.Graphics.Brush(iColors.Darken2(this.BackColor)), slot);
			ControlPaint.DrawBorder3D(g, slot, Border3DStyle.SunkenOuter);

			DrawStringFormat f = DrawStringFormat.GenericDefault;
			f.Alignment = StringAlignment.Near;
			f.LineAlignment = StringAlignment.Center;

			for(int i = 0; i < count; i++)
			{
				// Position 0 is the bottom row.
				int top = p.Top + (count - 1 - i) * rowHeight;
				Rectangle textRectangle = new Rectangle(p.Left + slotWidth + 2, top, p.Width - slotWidth - 2, rowHeight);
				p.Graphics.DrawString(this.Panel.GetPositionText(i), this.Font, p.Graphics.Brush(this.ForeColor), textRectangle, f);

				if(i == Value.AsInteger)
				{
					int knobHeight = Math.Min(rowHeight - 4, 16);
					Rectangle knob = new Rectangle(p.Left + 2, top + (rowHeight - knobHeight) / 2, slotWidth - 4, knobHeight);
					p.Graphics.FillRectangle(p.Graphics.Brush(SystemColors.Control), knob);
					ControlPaint.DrawBorder3D(g, knob, this.IsDown ? Border3DStyle.Sunken : Border3DStyle.Raised);
				}
			}

			if(this.Focused)
				p.Graphics.DrawFocusRectangle(p.PenRectangle, this.BackColor);
		}
		#endregion

		#endregion
	}
	#endregion
}
#endregion

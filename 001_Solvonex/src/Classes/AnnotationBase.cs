using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the items of an ObjectCanvas. An item sits with its top-left corner at X, Y in the
	/// canvas's units. Clicking it selects it (grab handles show at its corners); dragging a
	/// Movable item moves it. The grab handles of an item that cannot move are filled with the
	/// canvas's GrabHandleDisabledColor.
	/// </summary>
	public abstract class AnnotationBase : SubClassBase, IAnnotationBase
	{
		#region Fields
		private const int GrabHandleSize = 5;

		private ScaleAnnotation m_Scale;
		private double m_X;
		private double m_Y;
		private bool m_Movable;

		// Where the mouse went down and where the item was then, for a drag.
		private Point m_GrabPoint;
		private double m_GrabX;
		private double m_GrabY;
		#endregion

		#region Creation and defaults
		protected override void SetDefaults()
		{
			base.SetDefaults();
			X = 0;
			Y = 0;
			Movable = true;
			Visible = true;
			Enabled = true;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeX() { return PropertyShouldSerialize("X"); }
		private void ResetX() { PropertyReset("X"); }
		/// <summary>
		/// The left edge of the item, in the canvas's units.
		/// </summary>
		[Description("The left edge of the item, in the canvas's units.")]
		public double X
		{
			get { return m_X; }
			set
			{
				PropertyUpdateDefault("X", value);
				if (m_X != value)
				{
					m_X = value;
					DoPropertyChange(this, "X");
				}
			}
		}

		private bool ShouldSerializeY() { return PropertyShouldSerialize("Y"); }
		private void ResetY() { PropertyReset("Y"); }
		/// <summary>
		/// The top edge of the item, in the canvas's units.
		/// </summary>
		[Description("The top edge of the item, in the canvas's units.")]
		public double Y
		{
			get { return m_Y; }
			set
			{
				PropertyUpdateDefault("Y", value);
				if (m_Y != value)
				{
					m_Y = value;
					DoPropertyChange(this, "Y");
				}
			}
		}

		private bool ShouldSerializeMovable() { return PropertyShouldSerialize("Movable"); }
		private void ResetMovable() { PropertyReset("Movable"); }
		/// <summary>
		/// Whether the user can drag the item with the mouse.
		/// </summary>
		[Description("Whether the user can drag the item with the mouse.")]
		public bool Movable
		{
			get { return m_Movable; }
			set
			{
				PropertyUpdateDefault("Movable", value);
				if (m_Movable != value)
				{
					m_Movable = value;
					DoPropertyChange(this, "Movable");
				}
			}
		}

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the item is drawn.
		/// </summary>
		[Description("Whether the item is drawn.")]
		public bool Visible
		{
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}

		private bool ShouldSerializeEnabled() { return PropertyShouldSerialize("Enabled"); }
		private void ResetEnabled() { PropertyReset("Enabled"); }
		/// <summary>
		/// Whether the item takes the mouse.
		/// </summary>
		[Description("Whether the item takes the mouse.")]
		public bool Enabled
		{
			get { return EnabledInternal; }
			set { EnabledInternal = value; }
		}
		#endregion

		#region Drawing
		/// <summary>
		/// The size of the item in pixels.
		/// </summary>
		protected abstract Size GetPixelSize();

		/// <summary>
		/// Draws the item in r.
		/// </summary>
		protected abstract void DrawItem(PaintArgs p, Rectangle r);

		private void DrawGrabHandles(PaintArgs p, Rectangle r, Color fillColor)
		{
			Point[] corners = { new Point(r.Left, r.Top), new Point(r.Right - 1, r.Top), new Point(r.Left, r.Bottom - 1), new Point(r.Right - 1, r.Bottom - 1) };
			foreach (Point corner in corners)
			{
				Rectangle handle = new Rectangle(corner.X - GrabHandleSize / 2, corner.Y - GrabHandleSize / 2, GrabHandleSize, GrabHandleSize);
				p.Graphics.FillRectangle(p.Graphics.Brush(fillColor), handle);
				p.Graphics.DrawRectangle(p.Graphics.Pen(Color.Black), iRectangle.ToPenRectangle(handle));
			}
		}
		#endregion

		#region Input
		/// <summary>
		/// Selects the item and starts a drag.
		/// </summary>
		protected override void InternalOnMouseLeft(MouseEventArgs e, bool shouldFocus)
		{
			if (shouldFocus) Focus();
			m_GrabPoint = e.Location;
			m_GrabX = X;
			m_GrabY = Y;
			IsMouseActive = true;
		}

		/// <summary>
		/// Moves a grabbed Movable item with the mouse. Over a Movable item the cursor shows that it
		/// can be moved; returns false for an item that cannot.
		/// </summary>
		protected override bool InternalOnMouseMove(MouseEventArgs e)
		{
			if (!Movable || m_Scale == null) return false;
			if (IsMouseActive)
			{
				X = m_GrabX + m_Scale.PixelsToSpanX(e.X - m_GrabPoint.X);
				Y = m_GrabY + m_Scale.PixelsToSpanY(e.Y - m_GrabPoint.Y);
			}
			if (ControlBase != null) ControlBase.Cursor = Cursors.SizeAll;
			return true;
		}
		#endregion

		#region IAnnotationBase
		ScaleAnnotation IAnnotationBase.Scale
		{
			set { m_Scale = value; }
		}

		/// <summary>
		/// Draws the item where the scale puts X, Y, and its grab handles while it is selected.
		/// </summary>
		void IAnnotationBase.Draw(PaintArgs p, Color grabHandleDisabledColor)
		{
			if (!Visible || m_Scale == null)
			{
				Bounds = Rectangle.Empty;
				return;
			}
			Bounds = new Rectangle(new Point(m_Scale.UnitsToPixelsX(X), m_Scale.UnitsToPixelsY(Y)), GetPixelSize());
			DrawItem(p, Bounds);
			if (Focused) DrawGrabHandles(p, Bounds, Movable ? Color.White : grabHandleDisabledColor);
		}
		#endregion
	}
}

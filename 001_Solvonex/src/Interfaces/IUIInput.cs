using System;
using System.Drawing;
using System.Windows.Forms;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// An item that takes mouse and keyboard input inside a control: hit tested by Bounds, given the
	/// focus by its collection, and sent the input that the control receives.
	/// </summary>
	public interface IUIInput
	{
		/// <summary>Where the item was last painted, in control coordinates.</summary>
		Rectangle Bounds { get; }
		/// <summary>Whether the item is shown.</summary>
		bool Visible { get; }
		/// <summary>Whether the item takes input.</summary>
		bool Enabled { get; }
		/// <summary>Whether the item has the focus among the items of its control.</summary>
		bool Focused { get; set; }
		/// <summary>A mouse press began on the item and has not been released.</summary>
		bool IsMouseActive { get; set; }
		/// <summary>A key press began on the item and has not been released.</summary>
		bool IsKeyActive { get; set; }
		/// <summary>Raised when the item asks for the focus; the receiver takes it from the other items.</summary>
		event EventHandler FocusRequest;

		void MouseLeft(MouseEventArgs e, bool shouldFocus);
		void MouseUp(MouseEventArgs e);
		/// <summary>Returns true when the item handles the pointer at this position.</summary>
		bool MouseMove(MouseEventArgs e);
		void MouseWheel(MouseEventArgs e);
		void DoubleClick(MouseEventArgs e);
		void KeyDown(KeyEventArgs e);
		void KeyUp(KeyEventArgs e);
	}
}

using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Types;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// The caption of an editor control. It sits on the FocusControlAlignment side of its
	/// FocusControl, centred beside it, follows the control when it moves or resizes, and a click
	/// on it focuses the control.
	/// </summary>
	[ToolboxItem(false)]
	public class FocusLabel : Label
	{
		#region Fields
		private Control m_FocusControl;
		private AlignmentQuadSide m_FocusControlAlignment = AlignmentQuadSide.Left;
		private double m_UpdateFrameRate;
		private int m_LoadingCount;
		#endregion

		#region Properties
		/// <summary>
		/// The control this label captions.
		/// </summary>
		[DefaultValue(null)]
		public Control FocusControl
		{
			get { return m_FocusControl; }
			set
			{
				if (m_FocusControl != null)
				{
					m_FocusControl.LocationChanged -= new EventHandler(FocusControlMoved);
					m_FocusControl.SizeChanged -= new EventHandler(FocusControlMoved);
				}
				m_FocusControl = value;
				if (m_FocusControl != null)
				{
					m_FocusControl.LocationChanged += new EventHandler(FocusControlMoved);
					m_FocusControl.SizeChanged += new EventHandler(FocusControlMoved);
				}
				PositionLabel();
			}
		}

		/// <summary>
		/// The side of FocusControl the label sits on; Left puts the label's right edge on the
		/// control's left edge.
		/// </summary>
		[DefaultValue(AlignmentQuadSide.Left)]
		public AlignmentQuadSide FocusControlAlignment
		{
			get { return m_FocusControlAlignment; }
			set
			{
				m_FocusControlAlignment = value;
				PositionLabel();
			}
		}

		/// <summary>
		/// Kept for the designer code that sets it; the label does not animate.
		/// </summary>
		[DefaultValue(0D)]
		public double UpdateFrameRate
		{
			get { return m_UpdateFrameRate; }
			set { m_UpdateFrameRate = value; }
		}
		#endregion

		#region Loading
		/// <summary>
		/// Holds the positioning until LoadingEnd.
		/// </summary>
		public void LoadingBegin()
		{
			m_LoadingCount++;
		}

		public void LoadingEnd()
		{
			if (m_LoadingCount > 0) m_LoadingCount--;
			PositionLabel();
		}
		#endregion

		#region Positioning
		private void FocusControlMoved(object sender, EventArgs e)
		{
			PositionLabel();
		}

		protected override void OnSizeChanged(EventArgs e)
		{
			base.OnSizeChanged(e);
			PositionLabel();
		}

		private void PositionLabel()
		{
			if (m_LoadingCount > 0 || m_FocusControl == null) return;
			Rectangle c = m_FocusControl.Bounds;
			int centreTop = c.Top + (c.Height - Height) / 2;
			int centreLeft = c.Left + (c.Width - Width) / 2;
			switch (m_FocusControlAlignment)
			{
				case AlignmentQuadSide.Right:
					Location = new Point(c.Right, centreTop);
					break;
				case AlignmentQuadSide.Top:
					Location = new Point(centreLeft, c.Top - Height);
					break;
				case AlignmentQuadSide.Bottom:
					Location = new Point(centreLeft, c.Bottom);
					break;
				default:
					Location = new Point(c.Left - Width, centreTop);
					break;
			}
		}
		#endregion

		#region Click
		protected override void OnClick(EventArgs e)
		{
			base.OnClick(e);
			if (m_FocusControl != null && m_FocusControl.CanFocus) m_FocusControl.Focus();
		}
		#endregion
	}
}

#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.Windows.Forms;

	using Solvonex.Classes;

	#endregion

	#region public abstract class HostedControlBase

	/// <summary>
	/// Base of the controls whose input is done in a Windows Forms control that fills them (a text
	/// box, a list box). A change of Value (or of its format) is shown in that control at once, on
	/// the control's own thread.
	/// </summary>
	public abstract class HostedControlBase<TValue, T> : ValueControlBase<TValue, T> where TValue : ValueBase<T>, new()
	{
		#region private variables...

		private Control					m_Hosted;

		#endregion

		#region protected methods

		/// <summary>
		/// Puts the control in, filling this one; this control itself is no tab stop, so TAB goes
		/// straight into and out of it.
		/// </summary>
		protected void Host(Control hosted)
		{
			m_Hosted = hosted;
			m_Hosted.Dock = DockStyle.Fill;
			this.Controls.Add(m_Hosted);
			this.TabStop = false;
		}

		/// <summary>
		/// Shows Value in the hosted control; called on the control's own thread.
		/// </summary>
		protected abstract void InternalShowValue();

		/// <summary>
		/// Shows Value in the hosted control, on the control's own thread.
		/// </summary>
		protected void ShowValue()
		{
			if(this.InvokeRequired)
			{
				if(this.IsHandleCreated)
					this.BeginInvoke(new MethodInvoker(InternalShowValue));
				return;
			}

			InternalShowValue();
		}

		/// <summary>
		/// A new value or format (any sub-object but the Border) is shown at once.
		/// </summary>
		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			if(sender != this && sender != this.Border)
				ShowValue();

			base.PropertyChangedHook(sender, propertyName);
		}

		/// <summary>
		/// Focus given to the control goes on to the hosted control.
		/// </summary>
		protected override void InternalOnGotFocus(EventArgs e)
		{
			m_Hosted.Focus();
		}
		#endregion
	}
	#endregion
}
#endregion

using System;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Steps a frame number round its owner's frames with its own timer. While On it moves to the
	/// next frame every Interval milliseconds, repaints the owning control and raises
	/// FrameChanged. The owner sets FrameCount and disposes it.
	/// </summary>
	[DefaultProperty("On")]
	[Description("Controls the animation of the control.")]
	public class Animation : SubClassBase, IAnimation, IDisposable
	{
		#region Fields
		private Timer m_Timer;
		private int m_Interval;
		private bool m_On;
		private FrameDirection m_Direction;
		private int m_FrameCount;
		private int m_FrameNumber;
		#endregion

		#region Events
		/// <summary>
		/// Raised after the timer moved to another frame.
		/// </summary>
		public event EventHandler FrameChanged;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.AnimationEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Animation";
		}
		#endregion

		#region Constructor and Dispose
		public Animation()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			if (m_Timer != null) return;
			m_Timer = new Timer();
			m_Timer.Tick += new EventHandler(Timer_Tick);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Interval = 100;
			On = false;
			Direction = FrameDirection.Forward;
		}

		/// <summary>
		/// Stops and frees the timer; a second call does nothing.
		/// </summary>
		public void Dispose()
		{
			if (m_Timer == null) return;
			m_Timer.Tick -= new EventHandler(Timer_Tick);
			m_Timer.Dispose();
			m_Timer = null;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeInterval() { return PropertyShouldSerialize("Interval"); }
		private void ResetInterval() { PropertyReset("Interval"); }
		/// <summary>
		/// Milliseconds from one frame to the next.
		/// </summary>
		[Description("Milliseconds from one frame to the next.")]
		public int Interval
		{
			get { return m_Interval; }
			set
			{
				PropertyUpdateDefault("Interval", value);
				if (m_Interval != value)
				{
					m_Interval = value;
					UpdateTimer();
					DoPropertyChange(this, "Interval");
				}
			}
		}

		private bool ShouldSerializeOn() { return PropertyShouldSerialize("On"); }
		private void ResetOn() { PropertyReset("On"); }
		/// <summary>
		/// Whether the frames are stepping.
		/// </summary>
		[Description("Whether the frames are stepping.")]
		public bool On
		{
			get { return m_On; }
			set
			{
				PropertyUpdateDefault("On", value);
				if (m_On != value)
				{
					m_On = value;
					UpdateTimer();
					DoPropertyChange(this, "On");
				}
			}
		}

		private bool ShouldSerializeDirection() { return PropertyShouldSerialize("Direction"); }
		private void ResetDirection() { PropertyReset("Direction"); }
		/// <summary>
		/// The order of the frames.
		/// </summary>
		[Description("The order of the frames.")]
		public FrameDirection Direction
		{
			get { return m_Direction; }
			set
			{
				PropertyUpdateDefault("Direction", value);
				if (m_Direction != value)
				{
					m_Direction = value;
					DoPropertyChange(this, "Direction");
				}
			}
		}
		#endregion

		#region IAnimation
		/// <summary>
		/// Set by the owner (painting code sets it on every paint), so it is not a designer
		/// property and raises no change.
		/// </summary>
		int IAnimation.FrameCount
		{
			get { return m_FrameCount; }
			set
			{
				m_FrameCount = value;
				if (m_FrameNumber >= m_FrameCount) m_FrameNumber = 0;
			}
		}

		int IAnimation.FrameNumber
		{
			get { return m_FrameNumber; }
			set { m_FrameNumber = value; }
		}

		bool IAnimation.On
		{
			get { return On; }
		}

		FrameDirection IAnimation.Direction
		{
			get { return Direction; }
		}
		#endregion

		#region Stepping
		private void UpdateTimer()
		{
			if (m_Timer == null) return;
			if (m_Interval > 0) m_Timer.Interval = m_Interval;
			m_Timer.Enabled = m_On && m_Interval > 0;
		}

		private void Timer_Tick(object sender, EventArgs e)
		{
			NextFrame();
		}

		/// <summary>
		/// Moves to the next frame in Direction, wrapping round; with no frames nothing happens.
		/// </summary>
		private void NextFrame()
		{
			if (m_FrameCount <= 0) return;

			if (Direction == FrameDirection.Forward)
				m_FrameNumber = (m_FrameNumber + 1) % m_FrameCount;
			else
				m_FrameNumber = (m_FrameNumber - 1 + m_FrameCount) % m_FrameCount;

			if (ControlBase != null) ControlBase.Invalidate();
			if (FrameChanged != null) FrameChanged(this, EventArgs.Empty);
		}
		#endregion
	}
}

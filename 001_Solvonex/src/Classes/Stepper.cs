using System;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Steps a value by StepSize while a switch is held: one step when the step starts, then, with
	/// the repeater on, one after RepeaterInitialDelay and one every RepeaterInterval until it stops.
	/// </summary>
	[DefaultProperty("StepSize")]
	[Description("Contains the properties for controlling the stepping rate of the switch when held down.")]
	public class Stepper : SubClassBase, IStepper, IDisposable
	{
		#region Fields
		private ValueDouble m_Value;
		private int m_RepeaterInterval;
		private int m_RepeaterInitialDelay;
		private bool m_Reversed;
		private double m_StepSize;
		private bool m_RepeaterEnabled;

		private DirectionState m_Direction;
		private Timer m_Timer;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.StepperEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Stepper";
		}
		#endregion

		#region Constructor
		public Stepper()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Value = new ValueDouble();
			AddSubClass(m_Value);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			RepeaterInterval = 50;
			RepeaterInitialDelay = 500;
			Reversed = false;
			StepSize = 1.0;
			RepeaterEnabled = true;
		}

		/// <summary>
		/// Stops the repeater and releases its timer.
		/// </summary>
		public void Dispose()
		{
			StopTimer();
		}
		#endregion

		#region Properties
		/// <summary>
		/// The value that is stepped.
		/// </summary>
		[Description("The value that is stepped.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueDouble Value
		{
			get { return m_Value; }
		}

		private bool ShouldSerializeRepeaterInterval() { return PropertyShouldSerialize("RepeaterInterval"); }
		private void ResetRepeaterInterval() { PropertyReset("RepeaterInterval"); }
		/// <summary>
		/// Milliseconds between the repeated steps.
		/// </summary>
		[Description("Milliseconds between the repeated steps.")]
		public int RepeaterInterval
		{
			get { return m_RepeaterInterval; }
			set
			{
				PropertyUpdateDefault("RepeaterInterval", value);
				if (m_RepeaterInterval != value)
				{
					m_RepeaterInterval = value;
					DoPropertyChange(this, "RepeaterInterval");
				}
			}
		}

		private bool ShouldSerializeRepeaterInitialDelay() { return PropertyShouldSerialize("RepeaterInitialDelay"); }
		private void ResetRepeaterInitialDelay() { PropertyReset("RepeaterInitialDelay"); }
		/// <summary>
		/// Milliseconds from the first step to the first repeated one.
		/// </summary>
		[Description("Milliseconds from the first step to the first repeated one.")]
		public int RepeaterInitialDelay
		{
			get { return m_RepeaterInitialDelay; }
			set
			{
				PropertyUpdateDefault("RepeaterInitialDelay", value);
				if (m_RepeaterInitialDelay != value)
				{
					m_RepeaterInitialDelay = value;
					DoPropertyChange(this, "RepeaterInitialDelay");
				}
			}
		}

		private bool ShouldSerializeReversed() { return PropertyShouldSerialize("Reversed"); }
		private void ResetReversed() { PropertyReset("Reversed"); }
		/// <summary>
		/// When true an increasing step lowers the value and a decreasing step raises it.
		/// </summary>
		[Description("When true an increasing step lowers the value and a decreasing step raises it.")]
		public bool Reversed
		{
			get { return m_Reversed; }
			set
			{
				PropertyUpdateDefault("Reversed", value);
				if (m_Reversed != value)
				{
					m_Reversed = value;
					DoPropertyChange(this, "Reversed");
				}
			}
		}

		private bool ShouldSerializeStepSize() { return PropertyShouldSerialize("StepSize"); }
		private void ResetStepSize() { PropertyReset("StepSize"); }
		/// <summary>
		/// The amount each step adds to or takes from the value.
		/// </summary>
		[Description("The amount each step adds to or takes from the value.")]
		public double StepSize
		{
			get { return m_StepSize; }
			set
			{
				PropertyUpdateDefault("StepSize", value);
				if (m_StepSize != value)
				{
					m_StepSize = value;
					DoPropertyChange(this, "StepSize");
				}
			}
		}

		private bool ShouldSerializeRepeaterEnabled() { return PropertyShouldSerialize("RepeaterEnabled"); }
		private void ResetRepeaterEnabled() { PropertyReset("RepeaterEnabled"); }
		/// <summary>
		/// When true the steps repeat while the switch is held; otherwise each press is one step.
		/// </summary>
		[Description("When true the steps repeat while the switch is held; otherwise each press is one step.")]
		public bool RepeaterEnabled
		{
			get { return m_RepeaterEnabled; }
			set
			{
				PropertyUpdateDefault("RepeaterEnabled", value);
				if (m_RepeaterEnabled != value)
				{
					m_RepeaterEnabled = value;
					DoPropertyChange(this, "RepeaterEnabled");
				}
			}
		}
		#endregion

		#region Stepping
		/// <summary>
		/// Takes one step in direction (None takes none) and, with the repeater on, starts the
		/// repeats.
		/// </summary>
		void IStepper.StartStep(DirectionState direction)
		{
			StopTimer();
			m_Direction = direction;
			if (direction == DirectionState.None) return;

			Step();
			if (RepeaterEnabled)
			{
				m_Timer = new Timer();
				m_Timer.Interval = Math.Max(1, RepeaterInitialDelay);
				m_Timer.Tick += new EventHandler(Timer_Tick);
				m_Timer.Start();
			}
		}

		/// <summary>
		/// Ends the stepping, whatever direction the release reports, so no repeat runs on with
		/// nothing held.
		/// </summary>
		void IStepper.StopStep(DirectionState direction)
		{
			StopTimer();
			m_Direction = DirectionState.None;
		}

		private void Timer_Tick(object sender, EventArgs e)
		{
			m_Timer.Interval = Math.Max(1, RepeaterInterval);
			Step();
		}

		/// <summary>
		/// Moves the value one StepSize in the present direction.
		/// </summary>
		private void Step()
		{
			bool up = (m_Direction == DirectionState.Increasing);
			if (Reversed) up = !up;
			if (up)
				Value.AsDouble = Value.AsDouble + StepSize;
			else
				Value.AsDouble = Value.AsDouble - StepSize;
		}

		private void StopTimer()
		{
			if (m_Timer == null) return;
			m_Timer.Stop();
			m_Timer.Dispose();
			m_Timer = null;
		}
		#endregion
	}
}

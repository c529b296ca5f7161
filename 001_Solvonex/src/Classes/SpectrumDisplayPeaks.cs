using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// The peak marks of a spectrum display: a line at the highest value each bar reached, which
	/// after DecayInitialDelay ms falls back toward the bar, one step every DecayInterval ms.
	/// </summary>
	[Description("The peak marks of a spectrum display.")]
	public class SpectrumDisplayPeaks : SubClassBase
	{
		#region Fields
		private bool m_Show;
		private bool m_DecayEnabled;
		private int m_DecayInitialDelay;
		private int m_DecayInterval;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.SpectrumDisplayPeaksEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Peaks";
		}
		#endregion

		#region Constructor
		public SpectrumDisplayPeaks()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Show = true;
			Color = Color.White;
			DecayEnabled = true;
			DecayInitialDelay = 750;
			DecayInterval = 20;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeShow() { return PropertyShouldSerialize("Show"); }
		private void ResetShow() { PropertyReset("Show"); }
		/// <summary>
		/// Whether the peak marks are drawn.
		/// </summary>
		[Description("Whether the peak marks are drawn.")]
		public bool Show
		{
			get { return m_Show; }
			set
			{
				PropertyUpdateDefault("Show", value);
				if (m_Show != value)
				{
					m_Show = value;
					DoPropertyChange(this, "Show");
				}
			}
		}

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the peak marks.
		/// </summary>
		[Description("The colour of the peak marks.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeDecayEnabled() { return PropertyShouldSerialize("DecayEnabled"); }
		private void ResetDecayEnabled() { PropertyReset("DecayEnabled"); }
		/// <summary>
		/// Whether the peaks fall back; when off they stay at the highest value.
		/// </summary>
		[Description("Whether the peaks fall back; when off they stay at the highest value.")]
		public bool DecayEnabled
		{
			get { return m_DecayEnabled; }
			set
			{
				PropertyUpdateDefault("DecayEnabled", value);
				if (m_DecayEnabled != value)
				{
					m_DecayEnabled = value;
					DoPropertyChange(this, "DecayEnabled");
				}
			}
		}

		private bool ShouldSerializeDecayInitialDelay() { return PropertyShouldSerialize("DecayInitialDelay"); }
		private void ResetDecayInitialDelay() { PropertyReset("DecayInitialDelay"); }
		/// <summary>
		/// How long, in milliseconds, a peak stays before it starts to fall.
		/// </summary>
		[Description("How long, in milliseconds, a peak stays before it starts to fall.")]
		public int DecayInitialDelay
		{
			get { return m_DecayInitialDelay; }
			set
			{
				PropertyUpdateDefault("DecayInitialDelay", value);
				if (m_DecayInitialDelay != value)
				{
					m_DecayInitialDelay = value;
					DoPropertyChange(this, "DecayInitialDelay");
				}
			}
		}

		private bool ShouldSerializeDecayInterval() { return PropertyShouldSerialize("DecayInterval"); }
		private void ResetDecayInterval() { PropertyReset("DecayInterval"); }
		/// <summary>
		/// The milliseconds between two falling steps of the peaks.
		/// </summary>
		[Description("The milliseconds between two falling steps of the peaks.")]
		public int DecayInterval
		{
			get { return m_DecayInterval; }
			set
			{
				PropertyUpdateDefault("DecayInterval", value);
				if (m_DecayInterval != value)
				{
					m_DecayInterval = value;
					DoPropertyChange(this, "DecayInterval");
				}
			}
		}
		#endregion
	}
}

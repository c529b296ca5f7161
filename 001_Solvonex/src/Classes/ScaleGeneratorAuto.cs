using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// Settings of the automatic tick generator of a scale display: the major increment is the
	/// smallest round number (or multiple of DesiredIncrement) whose labels keep MinTextSpacing
	/// apart; the minor and mid ticks divide each major interval.
	/// </summary>
	[DefaultProperty("DesiredIncrement"), Description("Settings of the automatic tick generator.")]
	public class ScaleGeneratorAuto : ScaleGeneratorBase
	{
		#region Fields
		private double m_DesiredIncrement;
		private double m_MinTextSpacing;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleGeneratorEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Generator Auto";
		}
		#endregion

		#region Constructor
		public ScaleGeneratorAuto()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			DesiredIncrement = 0;
			MinTextSpacing = 1;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeDesiredIncrement() { return PropertyShouldSerialize("DesiredIncrement"); }
		private void ResetDesiredIncrement() { PropertyReset("DesiredIncrement"); }
		/// <summary>
		/// The major increment wanted; it is doubled, made five or ten times as large and so on
		/// until the labels fit. 0 picks a round increment (1, 2 or 5 times a power of ten).
		/// </summary>
		[Description("The major increment wanted, made larger until the labels fit; 0 picks a round one.")]
		public double DesiredIncrement
		{
			get { return m_DesiredIncrement; }
			set
			{
				PropertyUpdateDefault("DesiredIncrement", value);
				if (m_DesiredIncrement != value)
				{
					m_DesiredIncrement = value;
					DoPropertyChange(this, "DesiredIncrement");
				}
			}
		}

		private bool ShouldSerializeMinTextSpacing() { return PropertyShouldSerialize("MinTextSpacing"); }
		private void ResetMinTextSpacing() { PropertyReset("MinTextSpacing"); }
		/// <summary>
		/// The least free space between two major labels, in label heights.
		/// </summary>
		[Description("The least free space between two major labels, in label heights.")]
		public double MinTextSpacing
		{
			get { return m_MinTextSpacing; }
			set
			{
				PropertyUpdateDefault("MinTextSpacing", value);
				if (m_MinTextSpacing != value)
				{
					m_MinTextSpacing = value;
					DoPropertyChange(this, "MinTextSpacing");
				}
			}
		}
		#endregion
	}
}

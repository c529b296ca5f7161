using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// Settings of the fixed tick generator of a scale display: MajorCount major ticks spread
	/// evenly over the range, each interval divided by the minor and mid ticks.
	/// </summary>
	[DefaultProperty("MajorCount"), Description("Settings of the fixed tick generator.")]
	public class ScaleGeneratorFixed : SubClassBase
	{
		#region Fields
		private int m_MinorCount;
		private bool m_MidIncluded;
		private int m_MajorCount;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleGeneratorEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Generator Fixed";
		}
		#endregion

		#region Constructor
		public ScaleGeneratorFixed()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			MinorCount = 4;
			MidIncluded = false;
			MajorCount = 6;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeMinorCount() { return PropertyShouldSerialize("MinorCount"); }
		private void ResetMinorCount() { PropertyReset("MinorCount"); }
		/// <summary>
		/// The number of minor ticks between two major ticks.
		/// </summary>
		[Description("The number of minor ticks between two major ticks.")]
		public int MinorCount
		{
			get { return m_MinorCount; }
			set
			{
				PropertyUpdateDefault("MinorCount", value);
				if (m_MinorCount != value)
				{
					m_MinorCount = value;
					DoPropertyChange(this, "MinorCount");
				}
			}
		}

		private bool ShouldSerializeMidIncluded() { return PropertyShouldSerialize("MidIncluded"); }
		private void ResetMidIncluded() { PropertyReset("MidIncluded"); }
		/// <summary>
		/// Whether a mid tick marks the middle of each major interval (it takes the place of a
		/// minor tick that falls there).
		/// </summary>
		[Description("Whether a mid tick marks the middle of each major interval.")]
		public bool MidIncluded
		{
			get { return m_MidIncluded; }
			set
			{
				PropertyUpdateDefault("MidIncluded", value);
				if (m_MidIncluded != value)
				{
					m_MidIncluded = value;
					DoPropertyChange(this, "MidIncluded");
				}
			}
		}

		private bool ShouldSerializeMajorCount() { return PropertyShouldSerialize("MajorCount"); }
		private void ResetMajorCount() { PropertyReset("MajorCount"); }
		/// <summary>
		/// The number of major ticks, both ends of the range included (at least 2 are drawn).
		/// </summary>
		[Description("The number of major ticks, both ends of the range included.")]
		public int MajorCount
		{
			get { return m_MajorCount; }
			set
			{
				PropertyUpdateDefault("MajorCount", value);
				if (m_MajorCount != value)
				{
					m_MajorCount = value;
					DoPropertyChange(this, "MajorCount");
				}
			}
		}
		#endregion
	}
}

using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// What the tick generators of a scale display share: the minor and mid ticks that divide
	/// each major interval.
	/// </summary>
	public abstract class ScaleGeneratorBase : SubClassBase
	{
		#region Fields
		private int m_MinorCount;
		private bool m_MidIncluded;
		#endregion

		#region Constructor
		protected override void SetDefaults()
		{
			base.SetDefaults();
			MinorCount = 4;
			MidIncluded = false;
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
		#endregion
	}
}

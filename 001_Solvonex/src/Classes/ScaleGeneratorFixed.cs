using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// Settings of the fixed tick generator of a scale display: MajorCount major ticks spread
	/// evenly over the range, each interval divided by the minor and mid ticks.
	/// </summary>
	[DefaultProperty("MajorCount"), Description("Settings of the fixed tick generator.")]
	public class ScaleGeneratorFixed : ScaleGeneratorBase
	{
		#region Fields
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
			MajorCount = 6;
		}
		#endregion

		#region Properties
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

using System;
using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// The positions of a SwitchPanel: how many there are (2 to 4) and the label of each, from
	/// PositionText1 for the first (value 0) up.
	/// </summary>
	[DefaultProperty("PositionCount")]
	public class SwitchPanelPositions : SubClassBase
	{
		#region Fields
		private int m_PositionCount;
		private string[] m_PositionTexts = new string[4];
		#endregion

		#region Plug-in
		protected override string GetPlugInTitle()
		{
			return "Panel";
		}
		#endregion

		#region Constructor
		public SwitchPanelPositions()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			PositionCount = 2;
			PositionText1 = "1";
			PositionText2 = "2";
			PositionText3 = "3";
			PositionText4 = "4";
		}
		#endregion

		#region PositionCount
		private bool ShouldSerializePositionCount() { return PropertyShouldSerialize("PositionCount"); }
		private void ResetPositionCount() { PropertyReset("PositionCount"); }
		/// <summary>
		/// The number of positions, 2 to 4.
		/// </summary>
		[Description("The number of positions, 2 to 4.")]
		public int PositionCount
		{
			get { return m_PositionCount; }
			set
			{
				if (value < 2) value = 2;
				if (value > m_PositionTexts.Length) value = m_PositionTexts.Length;
				PropertyUpdateDefault("PositionCount", value);
				if (m_PositionCount != value)
				{
					m_PositionCount = value;
					DoPropertyChange(this, "PositionCount");
				}
			}
		}
		#endregion

		#region Position texts
		/// <summary>
		/// The label of the position with the 0-based index.
		/// </summary>
		public string GetPositionText(int index)
		{
			return m_PositionTexts[index];
		}

		private void SetPositionText(int index, string value)
		{
			string name = "PositionText" + (index + 1).ToString();
			PropertyUpdateDefault(name, value);
			if (m_PositionTexts[index] != value)
			{
				m_PositionTexts[index] = value;
				DoPropertyChange(this, name);
			}
		}

		private bool ShouldSerializePositionText1() { return PropertyShouldSerialize("PositionText1"); }
		private void ResetPositionText1() { PropertyReset("PositionText1"); }
		/// <summary>
		/// The label of position 1 (value 0).
		/// </summary>
		[Description("The label of position 1.")]
		public string PositionText1
		{
			get { return m_PositionTexts[0]; }
			set { SetPositionText(0, value); }
		}

		private bool ShouldSerializePositionText2() { return PropertyShouldSerialize("PositionText2"); }
		private void ResetPositionText2() { PropertyReset("PositionText2"); }
		/// <summary>
		/// The label of position 2 (value 1).
		/// </summary>
		[Description("The label of position 2.")]
		public string PositionText2
		{
			get { return m_PositionTexts[1]; }
			set { SetPositionText(1, value); }
		}

		private bool ShouldSerializePositionText3() { return PropertyShouldSerialize("PositionText3"); }
		private void ResetPositionText3() { PropertyReset("PositionText3"); }
		/// <summary>
		/// The label of position 3 (value 2).
		/// </summary>
		[Description("The label of position 3.")]
		public string PositionText3
		{
			get { return m_PositionTexts[2]; }
			set { SetPositionText(2, value); }
		}

		private bool ShouldSerializePositionText4() { return PropertyShouldSerialize("PositionText4"); }
		private void ResetPositionText4() { PropertyReset("PositionText4"); }
		/// <summary>
		/// The label of position 4 (value 3).
		/// </summary>
		[Description("The label of position 4.")]
		public string PositionText4
		{
			get { return m_PositionTexts[3]; }
			set { SetPositionText(3, value); }
		}
		#endregion
	}
}

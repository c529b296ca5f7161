using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the lamp-like parts of a control: a colour when active and one when inactive. With
	/// ColorInactiveAuto the inactive colour is a dim shade of the active one.
	/// </summary>
	public abstract class Indicator : SubClassBase
	{
		#region Fields
		private Color m_ColorActive;
		private Color m_ColorInactive;
		private bool m_ColorInactiveAuto;
		#endregion

		#region Properties
		private bool ShouldSerializeColorActive() { return PropertyShouldSerialize("ColorActive"); }
		private void ResetColorActive() { PropertyReset("ColorActive"); }
		/// <summary>
		/// The colour when the indicator is on.
		/// </summary>
		[Description("The colour when the indicator is on.")]
		public Color ColorActive
		{
			get { return m_ColorActive; }
			set
			{
				PropertyUpdateDefault("ColorActive", value);
				if (m_ColorActive != value)
				{
					m_ColorActive = value;
					DoPropertyChange(this, "ColorActive");
				}
			}
		}

		private bool ShouldSerializeColorInactive() { return PropertyShouldSerialize("ColorInactive"); }
		private void ResetColorInactive() { PropertyReset("ColorInactive"); }
		/// <summary>
		/// The colour when the indicator is off. While ColorInactiveAuto is set it reads as the
		/// dim shade of ColorActive.
		/// </summary>
		[Description("The colour when the indicator is off.")]
		public Color ColorInactive
		{
			get
			{
				if (GettingDefault) return m_ColorInactive;
				if (m_ColorInactiveAuto) return iColors.ToOffColor(ColorActive);
				return m_ColorInactive;
			}
			set
			{
				PropertyUpdateDefault("ColorInactive", value);
				if (m_ColorInactive != value)
				{
					m_ColorInactive = value;
					DoPropertyChange(this, "ColorInactive");
				}
			}
		}

		private bool ShouldSerializeColorInactiveAuto() { return PropertyShouldSerialize("ColorInactiveAuto"); }
		private void ResetColorInactiveAuto() { PropertyReset("ColorInactiveAuto"); }
		/// <summary>
		/// The inactive colour follows ColorActive.
		/// </summary>
		[Description("The inactive colour follows the active colour.")]
		[RefreshProperties(RefreshProperties.All)]
		public bool ColorInactiveAuto
		{
			get { return m_ColorInactiveAuto; }
			set
			{
				PropertyUpdateDefault("ColorInactiveAuto", value);
				if (m_ColorInactiveAuto != value)
				{
					m_ColorInactiveAuto = value;
					DoPropertyChange(this, "ColorInactiveAuto");
				}
			}
		}
		#endregion

		#region Methods
		/// <summary>
		/// ColorActive when active is true, else ColorInactive.
		/// </summary>
		protected Color GetStateColor(bool active)
		{
			return active ? ColorActive : ColorInactive;
		}
		#endregion
	}
}

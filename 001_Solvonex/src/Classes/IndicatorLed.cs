using System.ComponentModel;
using System.Drawing;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// An LED: an indicator of a basic shape with a depth look and a caption whose colour follows
	/// the state.
	/// </summary>
	public abstract class IndicatorLed : Indicator
	{
		#region Fields
		private ShapeBasic m_Style;
		private IndicatorStyleLED3D m_Style3D;
		private string m_Text;
		private Color m_TextColorActive;
		private Color m_TextColorInactive;
		#endregion

		#region Properties
		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		/// <summary>
		/// The shape of the LED.
		/// </summary>
		[Description("The shape of the LED.")]
		public ShapeBasic Style
		{
			get { return m_Style; }
			set
			{
				PropertyUpdateDefault("Style", value);
				if (m_Style != value)
				{
					m_Style = value;
					DoPropertyChange(this, "Style");
				}
			}
		}

		private bool ShouldSerializeStyle3D() { return PropertyShouldSerialize("Style3D"); }
		private void ResetStyle3D() { PropertyReset("Style3D"); }
		/// <summary>
		/// The depth look of the LED.
		/// </summary>
		[Description("The depth look of the LED.")]
		public IndicatorStyleLED3D Style3D
		{
			get { return m_Style3D; }
			set
			{
				PropertyUpdateDefault("Style3D", value);
				if (m_Style3D != value)
				{
					m_Style3D = value;
					DoPropertyChange(this, "Style3D");
				}
			}
		}

		private bool ShouldSerializeText() { return PropertyShouldSerialize("Text"); }
		private void ResetText() { PropertyReset("Text"); }
		/// <summary>
		/// The caption shown on the LED.
		/// </summary>
		[Description("The caption shown on the LED.")]
		public string Text
		{
			get { return m_Text; }
			set
			{
				PropertyUpdateDefault("Text", value);
				if (m_Text != value)
				{
					m_Text = value;
					DoPropertyChange(this, "Text");
				}
			}
		}

		private bool ShouldSerializeTextColorActive() { return PropertyShouldSerialize("TextColorActive"); }
		private void ResetTextColorActive() { PropertyReset("TextColorActive"); }
		/// <summary>
		/// The caption colour when the LED is on.
		/// </summary>
		[Description("The caption colour when the LED is on.")]
		public Color TextColorActive
		{
			get { return m_TextColorActive; }
			set
			{
				PropertyUpdateDefault("TextColorActive", value);
				if (m_TextColorActive != value)
				{
					m_TextColorActive = value;
					DoPropertyChange(this, "TextColorActive");
				}
			}
		}

		private bool ShouldSerializeTextColorInactive() { return PropertyShouldSerialize("TextColorInactive"); }
		private void ResetTextColorInactive() { PropertyReset("TextColorInactive"); }
		/// <summary>
		/// The caption colour when the LED is off.
		/// </summary>
		[Description("The caption colour when the LED is off.")]
		public Color TextColorInactive
		{
			get { return m_TextColorInactive; }
			set
			{
				PropertyUpdateDefault("TextColorInactive", value);
				if (m_TextColorInactive != value)
				{
					m_TextColorInactive = value;
					DoPropertyChange(this, "TextColorInactive");
				}
			}
		}
		#endregion
	}
}

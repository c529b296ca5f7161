using System.ComponentModel;
using System.Drawing;

using Solvonex.Design;

namespace Solvonex.Classes
{
	/// <summary>
	/// The look of a switch lever: the colour of the lever and of the base it stands in. An Empty
	/// colour follows the control's colour.
	/// </summary>
	[DefaultProperty("ColorLever")]
	[Description("Contains the properties that control the appearance of the switch.")]
	public sealed class PointerSwitchLever : SubClassBase
	{
		#region Fields
		private Color m_ColorLever;
		private Color m_ColorBase;
		#endregion

		#region Plug-in
		protected override PlugInStandard GetPlugIn()
		{
			return new PointerSwitchLeverEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Switch";
		}
		#endregion

		#region Constructor
		public PointerSwitchLever()
		{
			DoCreate();
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColorLever() { return PropertyShouldSerialize("ColorLever"); }
		private void ResetColorLever() { PropertyReset("ColorLever"); }
		/// <summary>
		/// The colour of the lever; Empty follows the control's colour.
		/// </summary>
		[Description("The colour of the lever.")]
		public Color ColorLever
		{
			get { return Inherited(m_ColorLever); }
			set
			{
				PropertyUpdateDefault("ColorLever", value);
				if (m_ColorLever != value)
				{
					m_ColorLever = value;
					DoPropertyChange(this, "ColorLever");
				}
			}
		}

		private bool ShouldSerializeColorBase() { return PropertyShouldSerialize("ColorBase"); }
		private void ResetColorBase() { PropertyReset("ColorBase"); }
		/// <summary>
		/// The colour of the base; Empty follows the control's colour.
		/// </summary>
		[Description("The colour of the base.")]
		public Color ColorBase
		{
			get { return Inherited(m_ColorBase); }
			set
			{
				PropertyUpdateDefault("ColorBase", value);
				if (m_ColorBase != value)
				{
					m_ColorBase = value;
					DoPropertyChange(this, "ColorBase");
				}
			}
		}

		/// <summary>
		/// The colour itself, or the control's colour for Empty (not while a default is read).
		/// </summary>
		private Color Inherited(Color color)
		{
			if (GettingDefault || color != Color.Empty || ControlBase == null) return color;
			return ControlBase.ColorInternal;
		}
		#endregion
	}
}

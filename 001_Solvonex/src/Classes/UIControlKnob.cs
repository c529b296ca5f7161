using System.ComponentModel;
using Solvonex.Design;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// Contains properties to control the knob's user interface characteristics.
	/// </summary>
	[Description("Contains properties to control the knob's user interface characteristics."),
	DefaultProperty("MouseControlStyle")]
	public sealed class UIControlKnob : UIControl
	{
		#region Fields
		private MouseControlStyleKnob m_MouseControlStyle;
		#endregion

		#region Plug-in
		protected override PlugInStandard GetPlugIn()
		{
			// The valve's page edits the same four properties, bound by name.
			return new UIControlValveEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "UI Control";
		}
		#endregion

		#region Constructor
		public UIControlKnob()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			MouseControlStyle = MouseControlStyleKnob.DragToDestination;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeMouseControlStyle() { return PropertyShouldSerialize("MouseControlStyle"); }
		private void ResetMouseControlStyle() { PropertyReset("MouseControlStyle"); }
		/// <summary>
		/// How the mouse turns the knob.
		/// </summary>
		[Description("How the mouse turns the knob.")]
		public MouseControlStyleKnob MouseControlStyle
		{
			get { return m_MouseControlStyle; }
			set
			{
				PropertyUpdateDefault("MouseControlStyle", value);
				if (m_MouseControlStyle != value)
				{
					m_MouseControlStyle = value;
					DoPropertyChange(this, "MouseControlStyle");
				}
			}
		}
		#endregion
	}
}

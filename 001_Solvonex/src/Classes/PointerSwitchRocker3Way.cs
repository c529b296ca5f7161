using System.ComponentModel;
using System.Drawing;

using Solvonex.Design;

namespace Solvonex.Classes
{
	/// <summary>
	/// The look of a three-way rocker switch: the colour of the rocker, from which its light, dark
	/// and flat faces are shaded. An Empty colour follows the control's colour.
	/// </summary>
	[DefaultProperty("Color")]
	[Description("Contains the properties that control the appearance of the switch.")]
	public sealed class PointerSwitchRocker3Way : SubClassBase
	{
		#region Plug-in
		protected override PlugInStandard GetPlugIn()
		{
			return new PointerSwitchRocker3WayEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Switch";
		}
		#endregion

		#region Constructor
		public PointerSwitchRocker3Way()
		{
			DoCreate();
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the rocker; Empty follows the control's colour.
		/// </summary>
		[Description("The colour of the rocker.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}
		#endregion
	}
}

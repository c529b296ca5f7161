using System.ComponentModel;
using System.Drawing;

using Solvonex.Design;

namespace Solvonex.Classes
{
	/// <summary>
	/// The look of a rocker switch: the colour of the rocker and the bevel drawn on it. An Empty
	/// colour follows the control's colour.
	/// </summary>
	[DefaultProperty("Color")]
	[Description("Contains the properties that control the appearance of the switch.")]
	public sealed class PointerSwitchRocker : SubClassBase
	{
		#region Fields
		private BevelMargin m_Bevel;
		#endregion

		#region Plug-in
		protected override PlugInStandard GetPlugIn()
		{
			return new PointerSwitchRockerEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Switch";
		}
		#endregion

		#region Constructor
		public PointerSwitchRocker()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Bevel = new BevelMargin();
			AddSubClass(m_Bevel);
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

		/// <summary>
		/// The bevel drawn on the rocker.
		/// </summary>
		[Description("The bevel drawn on the rocker.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public BevelMargin Bevel
		{
			get { return m_Bevel; }
		}
		#endregion
	}
}

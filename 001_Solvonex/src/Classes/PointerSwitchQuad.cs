using System.ComponentModel;
using System.Drawing;

using Solvonex.Design;

namespace Solvonex.Classes
{
	/// <summary>
	/// The look of a four-way switch: the colour of the arrows and of the centre, and the size of
	/// one of the three-by-three cells the switch is laid out in. An Empty colour follows the
	/// control's colour.
	/// </summary>
	[DefaultProperty("Size")]
	[Description("Contains the properties that control the appearance of the switch.")]
	public sealed class PointerSwitchQuad : SubClassBase
	{
		#region Fields
		private Color m_ColorCenter;
		private int m_Size;
		#endregion

		#region Plug-in
		protected override PlugInStandard GetPlugIn()
		{
			return new PointerSwitchQuadEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Switch";
		}
		#endregion

		#region Constructor
		public PointerSwitchQuad()
		{
			DoCreate();
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the arrows; Empty follows the control's colour.
		/// </summary>
		[Description("The colour of the arrows.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeColorCenter() { return PropertyShouldSerialize("ColorCenter"); }
		private void ResetColorCenter() { PropertyReset("ColorCenter"); }
		/// <summary>
		/// The colour of the centre square; Empty follows the control's colour.
		/// </summary>
		[Description("The colour of the centre square.")]
		public Color ColorCenter
		{
			get
			{
				if (GettingDefault || m_ColorCenter != Color.Empty || ControlBase == null) return m_ColorCenter;
				return ControlBase.ColorInternal;
			}
			set
			{
				PropertyUpdateDefault("ColorCenter", value);
				if (m_ColorCenter != value)
				{
					m_ColorCenter = value;
					DoPropertyChange(this, "ColorCenter");
				}
			}
		}

		private bool ShouldSerializeSize() { return PropertyShouldSerialize("Size"); }
		private void ResetSize() { PropertyReset("Size"); }
		/// <summary>
		/// The side in pixels of one cell; the switch is three cells square.
		/// </summary>
		[Description("The side in pixels of one cell; the switch is three cells square.")]
		public int Size
		{
			get { return m_Size; }
			set
			{
				PropertyUpdateDefault("Size", value);
				if (m_Size != value)
				{
					m_Size = value;
					DoPropertyChange(this, "Size");
				}
			}
		}
		#endregion
	}
}

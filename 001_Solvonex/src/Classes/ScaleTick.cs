using System.ComponentModel;
using System.Drawing;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The look of one kind of tick of a scale (the minor ticks): where it sits in the band of the
	/// longest tick, its length, colour and line thickness.
	/// </summary>
	[DefaultProperty("Length"), Description("The look of a kind of scale tick.")]
	public class ScaleTick : SubClassBase
	{
		#region Fields
		private AlignmentStyle m_Alignment;
		private int m_Length;
		private int m_Thickness;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ScaleTickEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Tick";
		}
		#endregion

		#region Constructor
		public ScaleTick()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Alignment = AlignmentStyle.Inside;
			Length = 3;
			Color = Color.Black;
			Thickness = 1;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeAlignment() { return PropertyShouldSerialize("Alignment"); }
		private void ResetAlignment() { PropertyReset("Alignment"); }
		/// <summary>
		/// Where the tick sits in the band of the longest tick.
		/// </summary>
		[Description("Where the tick sits in the band of the longest tick.")]
		public AlignmentStyle Alignment
		{
			get { return m_Alignment; }
			set
			{
				PropertyUpdateDefault("Alignment", value);
				if (m_Alignment != value)
				{
					m_Alignment = value;
					DoPropertyChange(this, "Alignment");
				}
			}
		}

		private bool ShouldSerializeLength() { return PropertyShouldSerialize("Length"); }
		private void ResetLength() { PropertyReset("Length"); }
		/// <summary>
		/// The length of the tick in pixels.
		/// </summary>
		[Description("The length of the tick in pixels.")]
		public int Length
		{
			get { return m_Length; }
			set
			{
				PropertyUpdateDefault("Length", value);
				if (m_Length != value)
				{
					m_Length = value;
					DoPropertyChange(this, "Length");
				}
			}
		}

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the tick line.
		/// </summary>
		[Description("The colour of the tick line.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeThickness() { return PropertyShouldSerialize("Thickness"); }
		private void ResetThickness() { PropertyReset("Thickness"); }
		/// <summary>
		/// The width of the tick line in pixels.
		/// </summary>
		[Description("The width of the tick line in pixels.")]
		public int Thickness
		{
			get { return m_Thickness; }
			set
			{
				PropertyUpdateDefault("Thickness", value);
				if (m_Thickness != value)
				{
					m_Thickness = value;
					DoPropertyChange(this, "Thickness");
				}
			}
		}
		#endregion
	}
}

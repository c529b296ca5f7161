using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// Base of the seven-segment displays: the characters (Segment), the outline round the face and
	/// the pixels between two characters (DigitSpacing).
	/// </summary>
	public abstract class SevenSegmentBase : ControlBase
	{
		#region Fields
		private Segment7 m_Segment;
		private Outline m_Outline;
		private int m_DigitSpacing;
		#endregion

		#region Creation and defaults
		protected override void CreateObjects()
		{
			m_Segment = new Segment7();
			AddSubClass(m_Segment);
			m_Outline = new Outline();
			AddSubClass(m_Outline);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			DigitSpacing = 2;
			BackColor = Color.Black;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeSegment() { return ((ISubClassBase)Segment).ShouldSerialize(); }
		private void ResetSegment() { ((ISubClassBase)Segment).ResetToDefault(); }
		/// <summary>
		/// The characters: their size and colours.
		/// </summary>
		[Category("Solvonex"), Description("The characters: their size and colours."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Segment7 Segment
		{
			get { return m_Segment; }
		}

		private bool ShouldSerializeOutline() { return ((ISubClassBase)Outline).ShouldSerialize(); }
		private void ResetOutline() { ((ISubClassBase)Outline).ResetToDefault(); }
		/// <summary>
		/// The line round the face.
		/// </summary>
		[Category("Solvonex"), Description("The line round the face."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Outline Outline
		{
			get { return m_Outline; }
		}

		private bool ShouldSerializeDigitSpacing() { return PropertyShouldSerialize("DigitSpacing"); }
		private void ResetDigitSpacing() { PropertyReset("DigitSpacing"); }
		/// <summary>
		/// The pixels between two characters.
		/// </summary>
		[Category("Solvonex"), Description("The pixels between two characters.")]
		public int DigitSpacing
		{
			get { return m_DigitSpacing; }
			set
			{
				PropertyUpdateDefault("DigitSpacing", value);
				if (m_DigitSpacing != value)
				{
					m_DigitSpacing = value;
					DoPropertyChange(this, "DigitSpacing");
				}
			}
		}
		#endregion
	}
}

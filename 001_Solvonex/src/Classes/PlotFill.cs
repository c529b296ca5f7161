using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// A filled box: its Color and its outline (Pen), whose colour is also that of the text in it.
	/// </summary>
	public class PlotFill : SubClassBase
	{
		#region Fields
		private Outline m_Pen;
		#endregion

		#region Constructor
		public PlotFill()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Pen = new Outline();
			AddSubClass(m_Pen);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Color = SystemColors.Info;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour the box is filled with.
		/// </summary>
		[Description("The colour the box is filled with.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		/// <summary>
		/// The outline of the box; its colour is also that of the text.
		/// </summary>
		[Description("The outline of the box; its colour is also that of the text."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Outline Pen
		{
			get { return m_Pen; }
		}
		#endregion
	}
}

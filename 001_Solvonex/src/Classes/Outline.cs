using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// A line of Thickness pixels along the edge of a rectangle, half outside it and half inside.
	/// Controls keep Thickness pixels of space around their face for it.
	/// </summary>
	[DefaultProperty("Thickness")]
	[Description("Controls the outline drawn around the control's face.")]
	public class Outline : SubClassBase, IOutline
	{
		#region Fields
		private int m_Thickness;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.OutlineEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Outline";
		}
		#endregion

		#region Constructor
		public Outline()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Thickness = 1;
			Color = Color.Black;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeThickness() { return PropertyShouldSerialize("Thickness"); }
		private void ResetThickness() { PropertyReset("Thickness"); }
		/// <summary>
		/// The width of the line in pixels; 0 draws none.
		/// </summary>
		[Description("The width of the line in pixels.")]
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

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the line; Empty uses the control's colour.
		/// </summary>
		[Description("The colour of the line.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}
		#endregion

		#region Draw
		/// <summary>
		/// Draws the line centred on the edge of r.
		/// </summary>
		public void Draw(PaintArgs p, Rectangle r)
		{
			if (Thickness <= 0) return;
			p.Graphics.DrawRectangle(p.Graphics.Pen(Color, Thickness), iRectangle.ToPenRectangle(r));
		}
		#endregion
	}
}

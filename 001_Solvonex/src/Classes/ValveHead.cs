using System.ComponentModel;
using System.Drawing;

using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// The head of a valve: a plate on a stem above the body, in ColorActive while the valve is
	/// open and ColorInactive while it is closed.
	/// </summary>
	[DefaultProperty("ColorActive")]
	[Description("Contains the properties that control the appearance for the valve head.")]
	public sealed class ValveHead : SubClassBase, IValveHead
	{
		#region Fields
		private Color m_ColorActive;
		private Color m_ColorInactive;
		#endregion

		#region Plug-in
		protected override PlugInStandard GetPlugIn()
		{
			return new ValveHeadEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Valve Head";
		}
		#endregion

		#region Constructor
		public ValveHead()
		{
			DoCreate();
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColorActive() { return PropertyShouldSerialize("ColorActive"); }
		private void ResetColorActive() { PropertyReset("ColorActive"); }
		/// <summary>
		/// The colour of the head while the valve is open.
		/// </summary>
		[Description("Specifies the head's color while the valve is open.")]
		public Color ColorActive
		{
			get { return m_ColorActive; }
			set
			{
				PropertyUpdateDefault("ColorActive", value);
				if (m_ColorActive != value)
				{
					m_ColorActive = value;
					DoPropertyChange(this, "ColorActive");
				}
			}
		}

		private bool ShouldSerializeColorInactive() { return PropertyShouldSerialize("ColorInactive"); }
		private void ResetColorInactive() { PropertyReset("ColorInactive"); }
		/// <summary>
		/// The colour of the head while the valve is closed.
		/// </summary>
		[Description("Specifies the head's color while the valve is closed.")]
		public Color ColorInactive
		{
			get { return m_ColorInactive; }
			set
			{
				PropertyUpdateDefault("ColorInactive", value);
				if (m_ColorInactive != value)
				{
					m_ColorInactive = value;
					DoPropertyChange(this, "ColorInactive");
				}
			}
		}
		#endregion

		#region Draw
		/// <summary>
		/// The plate takes the upper two thirds of r and half its width, centred; the stem runs
		/// from the plate down the middle to the centre of the body face below r. Pressed, the
		/// edges of the plate swap light and dark.
		/// </summary>
		void IValveHead.Draw(PaintArgs p, bool value, int faceOffset, bool down, Rectangle r)
		{
			if (r.Width <= 0 || r.Height <= 0) return;
			iColors.FaceColorLight = SystemColors.ControlLightLight;
			iColors.FaceColorDark = SystemColors.ControlDarkDark;
			Color color = value ? ColorActive : ColorInactive;

			int centerX = (r.Left + r.Right) / 2;
			int stemWidth = System.Math.Max(2, r.Width / 14);
			Rectangle plate = new Rectangle(centerX - r.Width / 4, r.Top, r.Width / 2, System.Math.Max(2, r.Height * 2 / 3));
			Rectangle stem = Rectangle.FromLTRB(centerX - stemWidth / 2, plate.Bottom, centerX - stemWidth / 2 + stemWidth, r.Bottom + 1 + faceOffset / 2);

			p.Graphics.FillRectangle(p.Graphics.Brush(SystemColors.ControlDarkDark), stem);
			p.Graphics.FillRectangle(p.Graphics.Brush(color), plate);

			Rectangle e = iRectangle.ToPenRectangle(plate);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Top, p.Rotation, down)), e.Left, e.Top, e.Right, e.Top);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, down)), e.Left, e.Top, e.Left, e.Bottom);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Bottom, p.Rotation, down)), e.Left, e.Bottom, e.Right, e.Bottom);
			p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, down)), e.Right, e.Top, e.Right, e.Bottom);
		}
		#endregion
	}
}

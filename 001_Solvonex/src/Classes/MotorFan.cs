/*
 * Draws the motor's fan as a sunken circular bezel with six colored pie blades inside it, and
 * turns the blades using the animation's current frame. CreateObjects builds the bezel and
 * SetDefaults gives it an Empty color, then fills the three-entry blade palette. BezelColor stores
 * Empty to mean "follow the host control's BackColor" and resolves that in its getter. Draw reads
 * that resolved color and the palette and takes the frame number from the IAnimation passed in by
 * the caller.
 */
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using Solvonex.Design;
using Solvonex.Types;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	///   Contains all of the properties that control the appearance for the MotorFan.
	/// </summary>
	// CLASS - ATTRIBUTES
	[
	DefaultProperty("BezelColor"),
	Description("Contains the properties that control the appearance for the MotorFan.")
	]
	// CLASS - CODE
	public class MotorFan : SubClassBase, IMotorFan
	{
		// * DESIGNER
		protected override PlugInStandard GetPlugIn() { return new MotorFanEditorPlugIn(); }
		protected override string GetPlugInTitle() { return "Motor Fan"; }

		// SOURCES
		// *
		void IMotorFan.Draw(PaintArgs p, iRectangle r, Solvonex.Interfaces.IAnimation animation) { Draw(p, r, animation); }

		// CSTOR/DSTOR
		// *
		public MotorFan()
			: base()
		{
			DoCreate();
		} // MotorFan

		// VARIABLES
		// *
		private Color[] m_ColorArray;

		// * CREATE/SETDEF
		protected override void CreateObjects() // CreateObjects
		{
			base.CreateObjects();
			// *
			m_Bezel = new BevelThick();
		} // CreateObjects
		protected override void SetDefaults() // SetDefaults
		{
			base.SetDefaults();
			// *
			m_Bezel.Color = Color.Empty;
			// *
			m_ColorArray = new Color[3];
			// Blade i uses entry i % 3, so blades i and i + 3 share a color and the pattern
			// repeats every 180 degrees.
			m_ColorArray[0] = Color.Red;
			m_ColorArray[1] = Color.Blue;
			m_ColorArray[2] = Color.Yellow;
		} // SetDefaults

		// PROPERTIES
		// * BEZEL COLOR
		private bool ShouldSerializeBezelColor() { return PropertyShouldSerialize("BezelColor"); }
		private void ResetBezelColor() { PropertyReset("BezelColor"); }
		// *
		/// <summary>
		///   Specifies the fan's blade1 color.
		/// </summary>
		[
		Description("Specifies the fan's blade1 color."),
		RefreshProperties(RefreshProperties.Repaint)
		]
		public Color BezelColor
		{
			get 
			{
				// While a default is being captured, the raw stored value is returned, so Empty is
				// recorded as the default rather than the host's current back color.
				if (GettingDefault)
					return m_BezelColor;
				// Empty falls back to the host's BackColor; with no host attached, Empty is
				// returned.
				if ((m_BezelColor == Color.Empty) && (ControlBase != null))
					return ControlBase.BackColor;
				return m_BezelColor; 
			}
			set
			{
				PropertyUpdateDefault("BezelColor", value);
				// The comparison goes through the getter, so if the stored value is Empty and the
				// new value equals the host's BackColor, nothing is stored and no change is
				// raised.
				if (BezelColor != value)
				{
					m_BezelColor = value;
					DoPropertyChange(this, "BezelColor");
				}
			}
		} // BezelColor
		// *
		private Color m_BezelColor;
		// *
		private BevelThick m_Bezel;

		// METHODS
		// *
		protected void Draw(PaintArgs p, iRectangle r, Solvonex.Interfaces.IAnimation animation) // Draw
		{
			p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
			Rectangle bladeOval;
			// Worked example: for an 80 by 80 rectangle at the origin, the bezel is 48 square at
			// (16, 16) and the blades are 40 square at (20, 20), inside it. Each frame adds 60
			// degrees to every blade's start angle, which moves the colors by one blade, so after
			// three frames the picture repeats.
			Rectangle bezelOval = new Rectangle(r.Left + r.Width / 5, r.Top + r.Height / 5, r.Width * 3 / 5, r.Height * 3 / 5);
			bladeOval = new Rectangle(r.Left + r.Width / 4, r.Top + r.Height / 4, r.Width / 2, r.Height / 2);
			((IBevelThick)m_Bezel).Draw(p, bezelOval, ShapeBasic.Circle, BevelStyle.Down, 3 , iColors.ToCornerShadow(BezelColor));
			// FAN ANIMATION
			for (int iAngle = 0; iAngle < 6; iAngle++)
				p.Graphics.FillPie(p.Graphics.Brush(m_ColorArray[iAngle % 3]), bladeOval, iAngle * 60 + animation.FrameNumber * 60, 60);
		} // Draw

	} // MotorFan
} // Solvonex.Classes

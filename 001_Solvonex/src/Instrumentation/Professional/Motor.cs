using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Types;
using Solvonex.Events;
using Solvonex.Interfaces;
using Solvonex.Classes;
using Solvonex.Design;

namespace Solvonex.Instrumentation.Professional
{
	/// <summary>
	///   The Solvonex Instrumentation Suite control to display a motor.
	/// </summary>
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	// CLASS - ATTRIBUTES
	[
	DefaultEvent("Click"),
	DesignerCategory("code"),
	Description("Motor"),
	DefaultProperty("Name"),
	Designer(typeof(Solvonex.Design.MotorDesigner)),
	ToolboxBitmap(typeof(ToolboxBitmaps.Access), "Motor.bmp")
	]
	// CLASS - CODE
	public class Motor : ControlBase
	{
		// * DESIGNER
		protected override PlugInStandard GetPlugIn() { return new MotorEditorPlugIn(); }
		protected override string GetPlugInTitle() { return "Motor"; }

		// CSTOR/DSTOR
		// *
		/// <summary>
		///   Motor constructor.
		/// </summary>
		public Motor()
			: base()
		{
			// Validation runs before DoCreate, so no sub-objects exist if licensing throws.
			m_License = System.ComponentModel.LicenseManager.Validate(typeof(Motor), this);
			DoCreate();
		}
		/// <summary>
		///  Motor destructor (FINALIZER).
		/// </summary>
		~Motor()
		{
			// The finalizer passes false, so only explicit disposal releases the animation; the
			// null check below makes a second pass skip it.
			Dispose(false);
		}
		protected override void Dispose(bool disposing)
		{
			// The animation is released only on the disposing path, then cleared
			// so a repeated call does nothing.
			if (disposing && m_Animation != null)
			{
				m_Animation.Dispose();
				m_Animation = null;
			}
			// *
			base.Dispose(disposing);
		} // Dispose

		// CLASS - BASE
		// *
		protected override void CreateObjects() // CreateObjects
		{
			// Each part is registered with AddSubClass right after it is built; Animation comes
			// last so FrameCount can be fixed at 3 once it is registered.
			m_Port = new MotorPort();
			AddSubClass(Port);
			// *
			m_Fan = new MotorFan();
			AddSubClass(Fan);
			// *
			m_Base = new MotorBase();
			AddSubClass(Base);
			// *
			m_Animation = new Animation();
			AddSubClass(Animation);
			((IAnimation)Animation).FrameCount = 3; // Can't be changed.
		} // CreateObjects
		// *
		protected override void SetDefaults() // SetDefaults
		{
			// Base defaults go first so the motor-specific values below override them.
			base.SetDefaults();
			// *
			Animation.Interval = 100;
			// The fan starts still; with Interval 100 it steps three frames when switched on.
			Animation.On = false;
			Animation.Direction = FrameDirection.Forward;
			// *
			Port.ShowLeft = true;
			Port.ShowRight = true;
			Port.ShowTop = false;
			Port.ShowBottom = false;
			// Color.Empty here means "no own colour", which MotorFan.BezelColor resolves to the
			// control's BackColor.
			Port.Color = Color.Empty;
			Port.Style = MotorPortStyle.Gradient;
			// *
			Fan.BezelColor = Color.Empty;
			// *
			Base.Color = Color.Empty;
			Base.Visible = true;
			Base.Style = MotorBaseStyle.Feet;
		} // SetDefaults

		// SETTINGS
		// *
		protected override Size GetDefaultSize() // GetDefaultSize
		{
			return new Size(80, 80);
		} // GetDefaultSize

		// PROPERTIES
		// * BASE
		private bool ShouldSerializeBase() { return Base.ShouldSerialize(); }
		/// <summary>
		/// Reset and ShouldSerialize delegate to the part, which makes the designer save only
		/// changed sub-properties.
		/// </summary>
		private void ResetBase() { Base.ResetToDefault(); }
		// *
		/// <summary>
		///   Contains the motor's base properties.
		/// </summary>
		[
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("Contains the properties for the motor's base."),
		Category("Solvonex")
		]
		public MotorBase Base { get { return m_Base; } }
		// *
		private MotorBase m_Base;

		// * ANIMATION
		private bool ShouldSerializeAnimation() { return Animation.ShouldSerialize(); }
		private void ResetAnimation() { Animation.ResetToDefault(); }
		// *
		/// <summary>
		///   Contains the motor's animation properties.
		/// </summary>
		[
		Category("Solvonex"),
		Description("Contains the properties for the motor's animation."),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content)
		]
		public Animation Animation { get { return m_Animation; } }
		// *
		private Animation m_Animation;

		// * PORT
		private bool ShouldSerializePort() { return Port.ShouldSerialize(); }
		private void ResetPort() { Port.ResetToDefault(); }
		// *
		/// <summary>
		///   Contains the motor's port properties.
		/// </summary>
		[
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("Contains the properties for the motor's ports."),
		Category("Solvonex")
		]
		public MotorPort Port { get { return m_Port; } }
		// *
		private MotorPort m_Port;

		// * FAN
		private bool ShouldSerializeFan() { return Fan.ShouldSerialize(); }
		private void ResetFan() { Fan.ResetToDefault(); }
		// *
		/// <summary>
		///   Contains the motor's fan properties.
		/// </summary>
		[
		Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("Contains the properties for the motor's fan. ")
		]
		public MotorFan Fan { get { return m_Fan; } }
		// *
		private MotorFan m_Fan;

		// METHODS
		// *
		protected override void DoPaint(PaintArgs p) // DoPaint
		{
			// All three parts draw into the same rectangle; base, then ports, then fan, so the fan
			// paints on top.
			iRectangle r = new iRectangle(p.DrawRectangle);
			((IMotorBase)Base).Draw(p, r);
			((IMotorPort)Port).Draw(p, r);
			((IMotorFan)Fan).Draw(p, r, Animation);
		} // DoPaint

	} // Motor
} // Solvonex.Instrumentation.Professional

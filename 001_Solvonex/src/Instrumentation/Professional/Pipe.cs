using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Interfaces;

namespace Solvonex.Instrumentation.Professional
{
	/// <summary>
	/// A pipe with an animated flow.
	/// </summary>

	[DefaultProperty("Name")]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[Designer(typeof(Solvonex.Design.PipeDesigner))]
	[DesignerCategory("code")]
	[DefaultEvent("Click")]
	[Description("Pipe")]
	[ToolboxBitmap(typeof(ToolboxBitmaps.Access), "Pipe.bmp")]
	public class Pipe : ControlBase
	{
		#region Constructor & Destructor methods
		/// <summary>
		/// Initialization of the Pipe class with default parameters.
		/// </summary>
		public Pipe() : base()
		{
			// The license check runs before DoCreate, so an unlicensed type fails before any sub
			// objects are built.
			m_License = LicenseManager.Validate(typeof(Pipe), this);
			// DoCreate builds the Tube, Flow and Animation sub objects; every property getter and
			// paint path returns or uses them, so skipping it leaves them null.
			DoCreate();	// MUST CALL THIS !!!
		}
		/// <summary>
		/// Desctructor of the class.
		/// </summary>
		~Pipe()
		{
			Dispose(false);
		}
		/// <summary>
		/// Standard IDisposable override.
		/// </summary>
		/// <param name="disposing">When true, release managed.</param>
		protected override void Dispose(bool disposing)
		{
			// The animation is released only when disposing, then cleared to keep a second call
			// harmless.
			if (disposing && m_Animation != null)
			{
				m_Animation.Dispose();
				m_Animation = null;
			}

			base.Dispose(disposing);
		}
		#endregion

		#region Private member variables
		private Classes.PipeTube m_Tube;
		private Classes.PipeFlow m_Flow;
		private Classes.Animation m_Animation;
		private Interfaces.IAnimation I_Animation;
		#endregion

		#region Plugin related methods
		/// <summary>Called from ControlBase</summary>
		/// <returns>The Control's Plugin object. </returns>
		protected override Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PipeEditorPlugIn();
		}
		/// <summary>Called from ControlBase. Specifies the name in the PlugIn editor.</summary>
		/// <returns>The Control's Plugin title</returns>
		protected override string GetPlugInTitle()
		{
			return "Pipe";
		}
		#endregion

		#region Create & Default methods
		/// <summary>See ControlBase.CreateObjects. Creates subclasses</summary>
		protected override void CreateObjects()
		{
			m_Tube = new Classes.PipeTube();
			AddSubClass(Tube);
			m_Flow = new Classes.PipeFlow();
			AddSubClass(Flow);
			m_Animation = new Classes.Animation();
			AddSubClass(Animation);

			// The interface view is kept so painting and Direction can read frame state without
			// casting on every call.
			I_Animation = m_Animation as Interfaces.IAnimation;
			// The flow markers are drawn from this frame count; the animation cycles through four
			// frames.
			I_Animation.FrameCount = 4;
			return;
		}
		/// <summary>See ControlBase.SetDefaults</summary>
		protected override void SetDefaults()
		{
			base.SetDefaults();

			Tube.Color = Color.Teal;
			Tube.Style = PipeTubeStyle.Cylinder;

			Flow.Color = Color.Teal;
			Flow.ColorAuto = true;
			Flow.Style = IndicatorPipeStyle.Triangle;
			// Size and spacing are in pixels; the default height of 16 in GetDefaultSize equals
			// the auto size for this flow size.
			Flow.Size = 6;
			Flow.Spacing = 8;
			Flow.HideWhenOff = true;

			Animation.Interval = 100;
			// The pipe starts without flow animation; it only moves once Animation.On is set.
			Animation.On = false;
			Animation.Direction = FrameDirection.Forward;
			return;
		}

		/// <summary>Called from setDefaults</summary>
		/// <returns>The new size.</returns>
		protected override Size GetDefaultSize()
		{
			return new Size(256, 16);
		}

		/// <summary>Called from inside Autosize.</summary>
		/// <param name="innerWidth">Inner width (non-border)</param>
		/// <param name="innerHeight">Inter height (non-border)</param>
		/// <returns>The size Auto sized pipe should be</returns>
		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
		{
			// Auto size fixes only the height, three flow markers tall less two pixels; a zero
			// width leaves the width to the user. With the default Flow.Size of 6 the height is 3
			// * 6 - 2 = 16, matching the default size.
			return new Size(0, 3 * Flow.Size - 2);
		}

		/// <summary>Called at the beginning of a manual resize.</summary>
		/// <param name="innerWidth">Inner width (non-border)</param>
		/// <param name="innerHeight">Inner height (non-border)</param>
		protected override void ManualSizeFixup(int innerWidth, int innerHeight)
		{
			// Without auto size the height is free and the flow size stays as set.
			if (AutoSize == false)
			{
				return;
			}
			// This is the inverse of CalculateAutoSize, so a manual resize with auto size on
			// changes the marker size instead. Integer division rounds down: an inner height of 20
			// gives (20 + 2) / 3 = 7, which auto sizes back to 19.
			Flow.Size = (innerHeight + 2) / 3;
			return;
		}
		#endregion

		#region Miscellaneous methods

		/// <summary>Called whenever somebody changes a property</summary>
		/// <param name="sender">Which object had the property changed.</param>
		/// <param name="propertyName">The property name.</param>
		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			// A new flow size changes the auto size height, so the control must be resized before
			// the base hook handles the change.
			if (sender == Flow && propertyName == "Size")
			{
				DoAutoSize();
			}
			base.PropertyChangedHook(sender, propertyName);
		}
		#endregion

		#region Animation Sub Class
		/// <summary>Called from designer to see if we must serialize</summary>
		/// <returns>Returns true if we must serialize</returns>
		private bool ShouldSerializeAnimation()
		{
			return ((ISubClassBase)Animation).ShouldSerialize();
		}
		/// <summary>Called from designer to reset value to default.</summary>
		private void ResetAnimation()
		{
			((ISubClassBase)Animation).ResetToDefault();
			return;
		}
		/// <summary>
		/// Standard control subclass property for Animation
		/// </summary>
		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Solvonex.Classes.Animation Animation
		{
			get
			{
				return m_Animation;
			}
		}
		#endregion

		#region Tube Sub Class
		/// <summary>Called from designer to see if we must serialize</summary>
		/// <returns>Returns true if we must serialize</returns>
		private bool ShouldSerializeTube()
		{
			return ((ISubClassBase)Tube).ShouldSerialize();
		}
		/// <summary>Called from designer to reset value to default.</summary>
		private void ResetTube()
		{
			((ISubClassBase)Tube).ResetToDefault();
			return;
		}
		/// <summary>
		/// Standard control subclass property for Tube
		/// </summary>
		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Solvonex.Classes.PipeTube Tube
		{
			get
			{
				return m_Tube;
			}
		}
		#endregion

		#region Flow Sub Class
		/// <summary>Called from designer to see if we must serialize</summary>
		/// <returns>Returns true if we must serialize</returns>
		private bool ShouldSerializeFlow()
		{
			return ((ISubClassBase)Flow).ShouldSerialize();
		}
		/// <summary>Called from designer to reset value to default.</summary>
		private void ResetFlow()
		{
			((ISubClassBase)Flow).ResetToDefault();
			return;
		}
		/// <summary>
		/// Standard control subclass property for Flow
		/// </summary>
		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Solvonex.Classes.PipeFlow Flow
		{
			get
			{
				return m_Flow;
			}
		}
		#endregion

		#region Animation Helper Methods
		/// <summary>Helper get to return the animation direction as a real direction.</summary>
		protected Direction Direction
		{
			get
			{
				// Forward frame order draws flow to the right and any other direction to the left;
				// both tube and flow paint from this value.
				if (this.I_Animation.Direction == FrameDirection.Forward)
				{
					return Direction.Right;
				}
				return Direction.Left;
			}
		}
		#endregion


		#region Painting methods

		/// <summary>See ControlBase.DoPaint. Does the pipe drawing, 2 stages</summary>
		/// <param name="p">The paint object with information on what and where to paint.</param>
		protected override void DoPaint(Classes.PaintArgs p)
		{
			// Clipping keeps the tube and the markers inside the draw rectangle, so markers that
			// move past the ends are cut off.
			p.Graphics.SetClip(p.DrawRectangle);

			// Tube & flow need direction.
			((IPipeTube)Tube).Draw(p, Direction);
			((IPipeFlow)Flow).Draw(p, Direction, Tube.Color, this.I_Animation);
			return;
		}
		#endregion
	}
}

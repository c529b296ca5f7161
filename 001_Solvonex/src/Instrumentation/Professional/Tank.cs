/*
 * Draws a vertical tank whose liquid level follows a double value. The control owns four
 * sub-objects (Value, ScaleRange, Pointer, Body) registered with the base, re-raises Value's
 * Changing and Changed events with itself as sender, and hands each sub-object its own
 * serialization and reset. Painting sets the scale's pixel bounds from the draw rectangle,
 * optionally fills a rounded body, maps a polygon given in percent coordinates to pixels, then
 * fills that polygon twice: once clipped to the empty part of the scale in the pointer's back
 * color and once clipped to the filled part in its fore color.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Reflection;

using Solvonex.Delegates;
using Solvonex.Design;
using Solvonex.Types;
using Solvonex.Classes;
using Solvonex.Interfaces;

namespace Solvonex.Instrumentation.Professional
{
    /// <summary>
    /// Defines a Tank.
    /// </summary>
    [
	    ToolboxBitmap(typeof(ToolboxBitmaps.Access), "Tank.bmp"),
	    DefaultEvent("ValueChanged"),
	    DefaultProperty("Name"),
	    LicenseProvider(typeof(SolvonexLicenseProviderPro)),
	    Description("Tank"),
	    DesignerCategory("code"),
	    Designer(typeof(Solvonex.Design.TankDesigner))
    ]
    public class Tank : ControlBase
	{
 
		#region Private data members
		private ValueDouble								m_Value;
		private ScaleRangeLinear						m_ScaleRange;
		/// <summary>
		/// The same object as m_ScaleRange, assigned in CreateObjects, held through
		/// IScaleRangeLinear for SetBounds and the percent-to-pixel conversions used in painting.
		/// </summary>
		private IScaleRangeLinear						I_Range;
		private ScaleDrawFill							m_ScaleDraw;
		private TankBody								m_Body;
		private PointerTank								m_Pointer;
		/// <summary>
		/// Both polygons are in percent units: X is a share of the paint width and Y a share of the
		/// scale range, converted by GetPercentPoint at paint time.
		/// </summary>
		private Point[]									m_Bar;
		private Point[]									m_CutOut1;
		#endregion

		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.TankEditorPlugIn();
		}
		protected override string GetPlugInTitle()
		{
			return "Tank";
		}

		#region Solvonex Event Declarations here.
		//----------------------------------------------------------
		// Solvonex Event Declarations here.
		//----------------------------------------------------------
		/// <summary>
		/// Handler for the ValueChanged event.
		/// </summary>
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueChanged;
		/// <summary>
		/// Handler for the ValueBeforeChange event.
		/// </summary>
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueBeforeChange;
		#endregion


		#region Constructors / Destructors.

		//----------------------------------------------------------
		// Constructors / Destructors
		//----------------------------------------------------------

		/// <summary>
        /// Creates an instance of this class.
        /// </summary>
        public Tank() : base()
		{
			// A plain rectangle from 40 to 60 percent across and 10 to 90 percent of the scale.
			m_Bar = new Point[] { new Point(40,10),
									new Point(40,90),			
									new Point(60,90),
									new Point(60,10)};

			// Used instead of m_Bar when Pointer.Style is CutOut1.
			m_CutOut1 = new Point[] {	new Point(47,10),
											new Point(25,26),
											new Point(25,41),
											new Point(39,47),
											new Point(26,58),
											new Point(40,66),
											new Point(29,78),
											new Point(51,90),
											new Point(83,75),
											new Point(64,61),
											new Point(75,55),
											new Point(66,48),
											new Point(77,35),
											new Point(65,25),
											new Point(65,15)};

			// Check for license.
			m_License = LicenseManager.Validate(typeof(Tank), this);
			DoCreate();
		}
		~Tank()
		{
            // Finalizer path: disposing is false, so only cleanup that does not touch other
            // managed objects should run from here.
            Dispose(false);
		}
		#endregion

		#region Create objects here if any
		// This function is called when this class is created
		// all subclasses are created etc etc
		// it can be changed, just remember to keep it overrided
		/// <summary>
		/// Creates the objects used by this class.
		/// </summary>
		protected override void CreateObjects()
		{

			m_Value						= new ValueDouble();
			AddSubClass(Value);
            m_ScaleRange				= new ScaleRangeLinear();
            AddSubClass(ScaleRange);
            // I_Range must be set here because GetPercentPoint and DoPaint call it; it is an
            // alias, not a copy.
            I_Range						= ScaleRange;
			
			m_Pointer					= new PointerTank();
			AddSubClass(Pointer);
			m_Body						= new TankBody();
			AddSubClass(Body);

			m_ScaleDraw					= new ScaleDrawFill();
			// The fill drawer shares the ScaleRange instance, so range changes (Min, Span,
			// Reverse) take effect in painting without further wiring.
			m_ScaleDraw.Range			= ScaleRange;

			// These subscriptions are made once on m_Value; the Value setter copies into that
			// object instead of replacing it so they stay attached.
			Value.Changing += new ValueDoubleEventHandler(OnValueBeforeChange);
			Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
			
		}
		/// <summary>
		/// Sets the default values for this class.
		/// </summary>
		protected override void SetDefaults()
		{
			// The base defaults run first, and the values below then override any of them for the
			// tank.
			base.SetDefaults();

			Body.Color				= Color.Empty;
			Body.Visible			= true;

			Pointer.Style			= PointerStyleTank.CutOut1;
			Pointer.ForeColor		= Color.Blue;
			Pointer.BackColor		= Color.Black;

			ScaleRange.Span			= 100;
			ScaleRange.Min			= 0;
			ScaleRange.Reverse		= false;
		}
		protected override Size GetDefaultSize()
		{
			return new Size(80, 152);
		}
		#endregion

		#region Internal properties

		private ScaleDrawFill ScaleDraw
		{
			get
			{
				return m_ScaleDraw;
			}
		}

		#endregion


        #region ScaleRange
        private bool ShouldSerializeScaleRange()
		{
			return ((ISubClassBase)ScaleRange).ShouldSerialize();
		}
		private void ResetScaleRange()
		{
			((ISubClassBase)ScaleRange).ResetToDefault();
		}

		//----------------------------------------------------------
        // Linear Scale
		//----------------------------------------------------------
        /// <summary>
        /// Contains the properties that control the appearance for the Linear Scale.
        /// </summary>
		[Category("Solvonex"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("")]
		public ScaleRangeLinear ScaleRange
		{
			get
			{
				return m_ScaleRange;
			}
		}
		#endregion


		#region Pointer
		private bool ShouldSerializePointer()
		{
			return ((ISubClassBase)Pointer).ShouldSerialize();
		}
		private void ResetPointer()
		{
			((ISubClassBase)Pointer).ResetToDefault();
		}

		//----------------------------------------------------------
        // Pointer
		//----------------------------------------------------------
        /// <summary>
        /// Pointer Properties.
        /// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content), 
		Description("Pointer Properties.")]
		public PointerTank Pointer
		{
			get
			{
				return m_Pointer;
			}
		}
		#endregion


		#region Body
		private bool ShouldSerializeBody()
		{
			return ((ISubClassBase)Body).ShouldSerialize();
		}
		private void ResetBody()
		{
			((ISubClassBase)Body).ResetToDefault();
		}

		//---------------------    -------------------------------------
		// Body
		//----------------------------------------------------------
		/// <summary>
		/// Contains the properties that control the Tank's Body
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content), 
		Description("Contains the properties that control the Tank's Body")]
		public TankBody Body
		{
			get
			{
				return m_Body;
			}
		}
		#endregion


		#region Value
		private bool ShouldSerializeValue()
		{
			return ((ISubClassBase)Value).ShouldSerialize();
		}
		private void ResetValue()
		{
			((ISubClassBase)Value).ResetToDefault();
		}

		//----------------------------------------------------------
		// Value
		//----------------------------------------------------------
		/// <summary>
		/// The value of the  control.
		/// </summary>
		[Category("Solvonex"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("")]
		public ValueDouble Value
		{
			get
			{
				return m_Value;
			}
			set
			{
				// Only the number is copied, keeping the existing ValueDouble with its event
				// handlers and sub-class registration; a null argument throws
				// NullReferenceException.
				m_Value.AsDouble = value.AsDouble;
			}
		}
		#endregion


		#region Color
		//----------------------------------------------------------
		// Color
		//----------------------------------------------------------
		private bool ShouldSerializeColor()
		{
			return PropertyShouldSerialize("Color");
		}

		private void ResetColor()
		{
			PropertyReset("Color");
		}
		/// <summary>
		/// Determines the Color of the whole entire Tank instrument.
		/// </summary>
		[
			Category("Solvonex"),
			Description("")
		]
		public new Color Color
		{
			get
			{
				return base.Color;
			}
			set
			{
				base.Color = value;
			}
		}
		#endregion

		#region Event Handlers
		//----------------------------------------------------------
		// Event Handlers
		//----------------------------------------------------------
		private void OnValueChanged(object sender, ValueDoubleEventArgs e)
		{
			// Sender is replaced by the Tank while the event arguments pass through unchanged;
			// with no subscriber nothing happens.
			if (ValueChanged != null) ValueChanged(this, e);
		}
		private void OnValueBeforeChange(object sender, ValueDoubleEventArgs e)
		{
			if (ValueBeforeChange != null) ValueBeforeChange(this, e);
		}
		#endregion

		private Point GetPercentPoint(PaintArgs p, Point PercentPoint)
		{
			// X is an integer percentage of the paint width offset by p.Left, truncated by integer
			// division: Left 0, Width 80, X 47 gives 3760 / 100 = 37. Y is turned into a fraction
			// (90 becomes 0.9) and mapped through the scale range, so the result is only valid
			// after I_Range.SetBounds has been called.
			return new Point(p.Left + (p.Width * PercentPoint.X / 100), I_Range.PercentToPixels(PercentPoint.Y / 100.0, false));
		}

		#region DoPaint
		/// <summary>
		/// Handles the actual painting of this instrument.
		/// </summary>
		/// <param name="p">PaintArgs</param>
		protected override void DoPaint(PaintArgs p)
		{
			// Define Variables.
			GraphicsPath TrackPath, RectPath;	
			Color TrackColor, HiTrackColor;	
			
			p.Graphics.SmoothingMode	= SmoothingMode.AntiAlias;
            ScaleDraw.Rectangle			= p.DrawRectangle;
			// Bounds run from the rectangle's bottom to its top; every PercentToPixels call below
			// depends on this.
			I_Range.SetBounds(ScaleDraw.Rectangle.Bottom, ScaleDraw.Rectangle.Top);

			if (Body.Visible)
			{
				// Fill the outer ring with a color gradient.
				TrackColor		= iColors.Darken2(Body.Color);
				HiTrackColor	= iColors.Lighten3(Body.Color);
				RectPath		= new GraphicsPath();
				// Two half circles as wide as the control, one at the top and one at the bottom;
				// the path joins them into a capsule: with Left 0, Top 0, Width 80, Height 152 the
				// arcs lie in (0,0,80,80) and (0,72,80,80).
				RectPath.AddArc(p.Left, p.Top, p.Width, p.Width, 180, 180);
				RectPath.AddArc(p.Left, p.Bottom - p.Width, p.Width, p.Width, 0, 180);
				// The body is shaded between a darkened and a lightened Body.Color, so with the
				// default Color.Empty the result depends on what iColors does with an empty color.
				p.Graphics.FillTube3D(p.DrawRectangle, RectPath, TrackColor, HiTrackColor, Orientation.Vertical, 0.50f, true);
				RectPath.Dispose();
			}

			Point[] TempBar;
			// Only CutOut1 selects the jagged polygon; every other style uses the straight bar.
			if (Pointer.Style == PointerStyleTank.CutOut1)
			{
				TempBar					= m_CutOut1;
			}
			else
			{
				TempBar					= m_Bar;
			}

			Point[] TrackTemp		= new Point[TempBar.Length];
			for (int i = 0; i < TrackTemp.Length; ++i)
				TrackTemp[i]		= GetPercentPoint(p, TempBar[i]);

			TrackPath					= new GraphicsPath();
			TrackPath.AddPolygon(TrackTemp);

            					
			// Bounds are set again on the same rectangle, then the scale ends are offset by the
			// pixel length of 10 percent of the span as returned by PercentToSpanPixels.
			I_Range.SetBounds(ScaleDraw.Rectangle.Bottom, ScaleDraw.Rectangle.Top);
			ScaleDraw.OffsetEnds(I_Range.PercentToSpanPixels(0.1));

			// The same polygon is filled twice under different clips: the part outside the fill
			// rectangle for the current value in BackColor, then the part inside it in ForeColor,
			// so the color boundary moves with Value.AsDouble.
			p.Graphics.SetClip(ScaleDraw.GetNonFillRectangle(Value.AsDouble));
			p.Graphics.FillPath(p.Graphics.Brush(Pointer.BackColor), TrackPath);

            p.Graphics.SetClip(ScaleDraw.GetFillRectangle(Value.AsDouble));
   			p.Graphics.FillPath(p.Graphics.Brush(Pointer.ForeColor), TrackPath);
			// The clip set by the last SetClip is not reset before the method returns.
			TrackPath.Dispose();
		}
		#endregion
     }
}

using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Delegates;
using Solvonex.Design;
using Solvonex.Interfaces;

namespace Solvonex.Instrumentation.Professional
	{
	// A simple control that draws a tube shape that represents a value within a specified range;
	// has its own scale;

		[Description("GaugeTube")]
		[Designer(typeof(Solvonex.Design.GaugeTubeDesigner)), DesignerCategory("code")]
		[DefaultProperty("Name"), DefaultEvent("ValueChanged")]
		[ToolboxBitmap(typeof(ToolboxBitmaps.Access), "GaugeTube.bmp")]
		[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	public class GaugeTube : ControlBase
		{

		#region Private Members...

		private ValueDouble m_Value;

		private ScaleRangeLinear       m_ScaleRange;
		private ScaleDisplayLinear     m_ScaleDisplay;
		private IScaleDisplayLinear    I_Display;					// this generates and draws the scale display		
		private PointerGaugeTube       m_Tube;

		#endregion Private Members...

		#region Construction And Disposal...

		protected override Solvonex.Design.PlugInStandard GetPlugIn()
			{
			return new Solvonex.Design.GaugeTubeEditorPlugIn();
			}

		protected override string GetPlugInTitle()
			{
			return "Gauge Tube";
			}

		public GaugeTube()
			{			
			// Check for a valid license;
			
			m_License = LicenseManager.Validate(typeof(GaugeTube), this);

			DoCreate();
			}

			// Destructor;
			~GaugeTube()
			{
			// Call dispose;
			Dispose(false);
			}

		#endregion Construction And Disposal...

		#region Methods...

		protected override void CreateObjects()
			{
			// Create all sub-classes here by overriding this, and also be sure to register these classes;

			m_Value = new ValueDouble();
			// Value, range, display and tube are all registered as sub-classes; their property
			// changes come back through PropertyChangedHook.
			AddSubClass(Value);

			// Create the range here;

			m_ScaleRange = new ScaleRangeLinear();

			// Register;
			AddSubClass(ScaleRange);

			// Create the display;
			m_ScaleDisplay = new ScaleDisplayLinear();

			// Register;
			AddSubClass(ScaleDisplay);

			// Set the interface;
			I_Display = ScaleDisplay as IScaleDisplayLinear;

			// Create tube;
			m_Tube = new PointerGaugeTube();

			// Register objects;
			AddSubClass(Tube);

			// Assign range;
			I_Display.Range = m_ScaleRange;

			// Register event handlers from all the sub-classes;

			Value.Changing += new ValueDoubleEventHandler(OnValueBeforeChange);
			// Value events are forwarded with this control as sender, so callers see the gauge,
			// not the inner value object.
			Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
            }

		protected override void SetDefaults()
			{
			// Call Base Class To Perform Any Assigned Defaults;

			base.SetDefaults();

			// Assign My Defaults;
			Tube.FillColor = Color.Blue;
			// An empty wall colour is passed as is to the colour helpers in DoPaint.
			Tube.WallColor = Color.Empty;
			Tube.WallThickness = 4;
			Tube.Tilt = 7;
			Tube.Width = 48;
			Tube.Alignment = AlignmentSide.Right;

			// Range;

			ScaleRange.Span = 100;
			// With span 100 and min 0 the default range is 0 to 100.
			ScaleRange.Min = 0;
			ScaleRange.Reverse = false;

			// Display;

			// Generator;

			ScaleDisplay.GeneratorAuto.DesiredIncrement = 0;
			ScaleDisplay.GeneratorAuto.MinTextSpacing = 1;
			ScaleDisplay.GeneratorAuto.MinorCount = 4;
			ScaleDisplay.GeneratorAuto.MidIncluded = false;

			ScaleDisplay.GeneratorFixed.MinorCount = 4;
			ScaleDisplay.GeneratorFixed.MidIncluded = false;
			ScaleDisplay.GeneratorFixed.MajorCount = 6;

			ScaleDisplay.AntiAliasEnabled = false;
			ScaleDisplay.GeneratorStyle = ScaleGeneratorStyle.Auto;
			ScaleDisplay.Direction = SideDirection.Down;
			ScaleDisplay.Margin = 5;
			ScaleDisplay.StartRefValue = 0;
			ScaleDisplay.StartRefEnabled = false;
			ScaleDisplay.TextRotation = TextRotation.Horizontal;
			ScaleDisplay.TextAlignment = StringAlignment.Near;
			ScaleDisplay.TextWidthMinValue = 0;
			ScaleDisplay.TextWidthMinAuto = false;
			ScaleDisplay.LineInnerVisible = false;
			ScaleDisplay.LineOuterVisible = false;
			ScaleDisplay.Visible = true;

			// Format;

			ScaleDisplay.TextFormatting.Precision = 1;
			ScaleDisplay.TextFormatting.PrecisionStyle = PrecisionStyle.Limit;
			ScaleDisplay.TextFormatting.UnitsText = "";
			ScaleDisplay.TextFormatting.Style = TextFormatDoubleStyle.Floating;
			ScaleDisplay.TextFormatting.DateTimeFormat = "hh:mm:ss";

			// Ticks;

			ScaleDisplay.TickMinor.Alignment = AlignmentStyle.Inside;
			ScaleDisplay.TickMinor.Length = 3;
			ScaleDisplay.TickMinor.Color = Color.Black;
			ScaleDisplay.TickMinor.Thickness = 1;
			
			ScaleDisplay.TickMid.Length = 5;
			ScaleDisplay.TickMid.Font = null;
			ScaleDisplay.TickMid.ForeColor = Color.Empty;
			ScaleDisplay.TickMid.TextVisible = true;
			ScaleDisplay.TickMid.TextMargin = 2;
			ScaleDisplay.TickMid.Alignment = AlignmentStyle.Inside;
			ScaleDisplay.TickMid.Color = Color.Black;
			ScaleDisplay.TickMid.Thickness = 1;

			ScaleDisplay.TickMajor.Length = 7;
			ScaleDisplay.TickMajor.Font = null;
			ScaleDisplay.TickMajor.ForeColor = Color.Empty;
			ScaleDisplay.TickMajor.TextVisible = true;
			ScaleDisplay.TickMajor.TextMargin = 2;		
			ScaleDisplay.TickMajor.Color = Color.Black;
			ScaleDisplay.TickMajor.Thickness = 1;
			}


		protected override Size GetDefaultSize()
			{
			// Here control will be told the default size;

			return new Size(96,200);
			}


		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
			{
			Graphics g = CreateGraphics();
			PaintArgs p = new PaintArgs(g,InnerRectangle,Color.Empty);

			// Set vertics;

			I_Display.SetClipEnds(0,innerHeight);
			// Same scale ends as in painting, measured from zero, so the width worked out here
			// matches the width the paint code lays out.
			I_Display.SetBoundsEnds(2 * Tube.Tilt, innerHeight - Tube.Width/2);

			// Generate;

			I_Display.Generate(p);

			// Free any memory;

			g.Dispose();			

			// Resulting width;

			// Only the width is reported; a height of zero is returned for the base to handle.
			// Defaults give 48 + scale depth + 5.
			return new Size(Tube.Width + I_Display.MaxDepth + ScaleDisplay.Margin, 0);
			}

		/// <summary>
		/// Any change that can alter scale depth, tube width or text size triggers an auto size,
		/// since width is worked out from all of these.
		/// </summary>
		protected override void PropertyChangedHook(object sender, string propertyName)
			{
			// Here make sure that things within the controls are reacted to if they change;

			if (sender == ScaleDisplay)
				{
				DoAutoSize();
				}

			if (sender == ScaleDisplay.GeneratorAuto)
				{
				DoAutoSize();
				}

			if (sender == ScaleDisplay.GeneratorFixed)
				{
				DoAutoSize();
				}

			if (sender == ScaleDisplay.TickMid)
				{
				DoAutoSize();
				}

			if (sender == ScaleDisplay.TickMajor)
				{
				DoAutoSize();
				}

			if (sender == ScaleDisplay.TickMinor)
				{
				DoAutoSize();
				}

			if (sender == ScaleDisplay.TextFormatting)
				{
				DoAutoSize();
				}

			if (sender == ScaleRange)
				{
				DoAutoSize();
				}

			if (sender == Tube)
				{
				DoAutoSize();
				}


			// Handle font changes of the control itself;
			if (sender == this && propertyName == "Font")
				{
				// The scale text uses the control font when tick fonts are null, so a font change
				// can change the scale depth.
				DoAutoSize();
				}

			// The base hook runs last, after any resize.
			base.PropertyChangedHook(sender, propertyName);
			}

		#endregion Methods...

		#region Properties...

		private bool ShouldSerializeValue()      {return (Value as ISubClassBase).ShouldSerialize();}
		private void ResetValue()				 {(Value as ISubClassBase).ResetToDefault();}

		[Description("")]
		[Category("Solvonex")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueDouble Value
			{
			get {return m_Value;}
			// Only the number is copied; the ValueDouble object stays the same, so event handlers
			// wired to it in CreateObjects keep working.
			set {m_Value.AsDouble = value.AsDouble;}
			}


		private bool ShouldSerializeTube()      {return (Tube as ISubClassBase).ShouldSerialize();}
		private void ResetTube()				{(Tube as ISubClassBase).ResetToDefault();}

		[Description("Tube Properties.")]
		[Category("Solvonex")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PointerGaugeTube Tube {get {return m_Tube;}}


		private bool ShouldSerializeScaleRange() {return (ScaleRange as ISubClassBase).ShouldSerialize();}
		private void ResetScaleRange() {(ScaleRange as ISubClassBase).ResetToDefault();}

		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleRangeLinear ScaleRange {get {return m_ScaleRange;}}

		private bool ShouldSerializeScaleDisplay() {return (ScaleDisplay as ISubClassBase).ShouldSerialize();}
		private void ResetScaleDisplay() {(ScaleDisplay as ISubClassBase).ResetToDefault();}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Description("")]
		[Category("Solvonex")]
		public ScaleDisplayLinear ScaleDisplay {get {return m_ScaleDisplay;}}

		#endregion Properties...

				#region Event Handling;

		// Events;
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueChanged;
		
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueBeforeChange;
		
		// Event handlers from components;
		
		private void OnValueChanged(object sender, ValueDoubleEventArgs e)
			{
			// Raised only when at least one handler is attached.
			if (ValueChanged != null) ValueChanged(this, e);
			}

		private void OnValueBeforeChange(object sender, ValueDoubleEventArgs e)
			{
			// Handlers see the change before the new value is applied.
			if (ValueBeforeChange != null) ValueBeforeChange(this, e);
			}

		#endregion


		#region Paint...
		//============================
		//        O N P A I N T       
		//============================

		protected override void DoPaint(PaintArgs p)
			{
			// Smooth it all;
			p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;

			// On entry there are some properties that need to be calculated;

			I_Display.SetClipEnds(p.Top, p.Bottom);
			// Scale ends start two tilts below the top, where the top ellipse ends, and stop half
			// a tube width above the bottom, the centre of the round base. With tilt 7 and width
			// 48 in a 200 pixel tall area that is 14 to 176.
			I_Display.SetBoundsEnds(p.Top + 2 * Tube.Tilt, p.Bottom - Tube.Width/2);

			// Generate;

			I_Display.Generate(p);

			// Calculate further properties that depend on this calculation being made;
			// Bounds of the display for painting;

			// Space that display requires;

			int spaceNeeded = Tube.Width + I_Display.MaxDepth + ScaleDisplay.Margin;
			// Free width once tube, scale and margin are placed; it goes negative when the control
			// is narrower than the scale needs.
			int spaceExtra = p.Width - spaceNeeded;

			// Now decide alignment;

			int cx;

			// Work out offset;

			if (Tube.Alignment == AlignmentSide.Center)
				{
				cx = p.CenterX;
				}
			else if (Tube.Alignment == AlignmentSide.Left)
				{
				if (ScaleDisplay.Direction == SideDirection.Down)
					{
					cx = p.Left + Tube.Width/2;
					}
				else
					{
					// When the scale runs up the tube sits at the right edge so the scale has room
					// on its left.
					cx = p.Right - Tube.Width/2;
					}
				}
			else
				{
				if (ScaleDisplay.Direction == SideDirection.Down)
					{
					// Right alignment shifts the tube by half the spare width, so tube and scale
					// sit together in the middle of the free space rather than against the far
					// edge.
					cx = p.Left + Tube.Width/2 + spaceExtra/2;
					}
				else
					{
					cx = p.Right - Tube.Width/2 - spaceExtra/2;
					}
				}

			Rectangle tubeRect = new Rectangle(cx - Tube.Width/2, p.Top, Tube.Width,p.Height);
			Rectangle tubeTop = new Rectangle(tubeRect.Left, tubeRect.Top, tubeRect.Width, Tube.Tilt * 2);
			Rectangle tubeInner = Rectangle.Inflate(tubeRect, -Tube.WallThickness, -Tube.WallThickness);

			// Generate display;

			if (ScaleDisplay.Direction == SideDirection.Down)
				{
				// The scale edge is fixed only after the tube position is known, so the display is
				// generated a second time below with the real edge.
				I_Display.EdgeRef = tubeRect.Right + ScaleDisplay.Margin;
				}
			else
				{
				I_Display.EdgeRef = tubeRect.Left - ScaleDisplay.Margin;
				}

			// Second generation uses the edge reference just set; the first call only supplied the
			// depth needed for the layout.
			I_Display.Generate(p);

			// Create a wall fill path, that fills the outer rectangle and arcs;

			GraphicsPath tubeWall = new GraphicsPath();

			//====================================> WALL <====================================

			// Arc;

			tubeWall.AddArc(tubeRect.Left, tubeRect.Top, tubeRect.Width, Tube.Tilt * 2, 180, 180);

			// Square arc the width of the tube forms the round bottom; the path closes from here
			// back to the top arc.
			tubeWall.AddArc(tubeRect.Left, tubeRect.Bottom - tubeRect.Width, tubeRect.Width, tubeRect.Width, 0, 180);

			// First do the wall;

			Color wallDark = iColors.Darken2(Tube.WallColor);
			Color wallLight = iColors.ToBright(Tube.WallColor);	

			p.Graphics.FillTube3D(tubeRect, tubeWall, wallDark, wallLight, Orientation.Vertical, 0.25f, false);
			tubeWall.Dispose();

			//====================================> WALL <====================================
			// Draw a top with 3-d affect and thickness;
			// Thickness;
			// Draw no more than the thickness specified;


			p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;

			// One ellipse per pixel of wall thickness, each shrunk by one pixel, builds a solid
			// rim of that thickness.
			for (int t=0; t<Tube.WallThickness; t++)
				{
				p.Graphics.DrawEllipse(p.Graphics.Pen(iColors.Darken1(Tube.WallColor)), tubeTop);
				// Inflate;
				tubeTop.Inflate(-1,-1);
				}


			// Work out the bounds height;

			double v = Value.AsDouble;

			// The value is clamped to the range only for drawing; the stored value keeps whatever
			// was set, so the fluid never goes above the top or below the bottom.
			if (v < ScaleRange.Min) v = ScaleRange.Min;
			if (v > ScaleRange.Max) v = ScaleRange.Max;
			
			//================================= FLUID ===============================

			// Now calculate the height;

			int yBounds = ScaleDisplay.ValueToPixels(v) - 1;

			GraphicsPath tubeFluid = new GraphicsPath();

			// Draw the fluid till up there;

			tubeFluid.AddLine(tubeInner.Left, yBounds, tubeInner.Right, yBounds);

			// Arc;

			tubeFluid.AddArc(tubeInner.Left, tubeInner.Bottom - tubeInner.Width, tubeInner.Width, tubeInner.Width, 0, 180);

			// Fill the fluid;

			Color fluidDark = iColors.Darken2(Tube.FillColor);
			Color fluidLight = iColors.ToBright(Tube.FillColor);
		
			p.Graphics.FillTube3D(tubeRect, tubeFluid, fluidDark, fluidLight, Orientation.Vertical, 0.25f, false);
			tubeFluid.Dispose();

			//================================= FLUID ===============================
			// Fill the fluid surface;

			Color fluidDarkTop = Tube.FillColor;
			Color fluidLightTop = iColors.ToBright(Tube.FillColor);

			GraphicsPath tubeFluidTop = new GraphicsPath();

			// The surface ellipse is centred on the fluid level and is as tall as the top rim, so
			// both show the same tilt.
			tubeFluidTop.AddEllipse(tubeInner.Left, yBounds-Tube.Tilt, tubeInner.Width, 2*Tube.Tilt );

			// Fill the fluid;

			p.Graphics.FillTube3D(tubeRect, tubeFluidTop, fluidDarkTop, fluidLightTop, Orientation.Vertical, 0.25f,false );
			tubeFluidTop.Dispose();

			// Draw the scale;
			I_Display.Draw(p);

			}
		#endregion

		}
	}

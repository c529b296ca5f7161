/*
 * Implements a rotary knob control whose numeric Value is shown and edited as an angle on a
 * circular scale. CreateObjects builds the value, body, off-switch, pointer, scale range, scale
 * display and input settings, then hooks the scale display to the range so both use one
 * value-to-angle mapping. SetDefaults fills them in, and the sizing overrides run the scale
 * display's Generate to work out how much room the scale needs. DoPaint draws the scale, body,
 * pointer and switch, and records the center point that the mouse handlers later use to turn
 * cursor positions into angles. Mouse, keyboard and wheel input change Value through the range,
 * clamped by the scale display, and Value's own Changing and Changed events are passed on as this
 * control's events.
 */
#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
    // Dit gedeelte moet onder de Namespace zijn, zodat Designers het kunnen herkennen

    #region Imports

    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    using Solvonex.Classes;
    using Solvonex.Delegates;
    using Solvonex.Design;
    using Solvonex.Interfaces;
    using Solvonex.Types;

    #endregion

    #region public class Knob

    /// <summary>
    /// Knob control. 
    /// </summary>
    [DesignerAttribute(typeof(KnobDesigner)), 
    DesignerCategoryAttribute("code"), 
    ToolboxBitmapAttribute(typeof(ToolboxBitmaps.Access), "Knob.bmp"),
    DescriptionAttribute("Knob"),
    LicenseProvider(typeof(SolvonexLicenseProviderStd)),
    DefaultEvent("ValueChanged"), 
    DefaultProperty("Name")]
    public class Knob : ControlBase
    {
        #region private variables...

        private ValueDouble             m_Value;
        private KnobBody				m_Body;
        private KnobOffSwitch			m_OffSwitch;
        private PointerKnob				m_Pointer;
        private ScaleRangeAngular		m_ScaleRange;
        /// <summary>
        /// Interface view of m_ScaleRange, set in CreateObjects; the drag and paint code call
        /// ValueToAngle and AngleToValue through it.
        /// </summary>
        private IScaleRangeAngular      I_Range;
        private ScaleDisplayAngular		m_ScaleDisplay;
        /// <summary>
        /// Interface view of m_ScaleDisplay, set in CreateObjects and used for layout (CenterPoint,
        /// Radius, Generate, RequiredSize) and drawing.
        /// </summary>
        private IScaleDisplayAngular	I_Display;
        private UIControlKnob           m_UIControl;
        /// <summary>
        /// Only DoPaint assigns this, so until the first paint it stays at (0,0) and mouse angles
        /// are measured from the top-left corner.
        /// </summary>
        private Point                   m_CenterPoint;
        /// <summary>
        /// Angle of the cursor at mouse-down, then moved to the latest cursor angle after each drag
        /// step, so each drag step only adds the angle turned since the previous step.
        /// </summary>
        private double                  m_MouseDownAngle;
        /// <summary>
        /// True while a left press that began inside the off-switch hit rectangle may still toggle
        /// the switch on release.
        /// </summary>
        private bool                    m_MouseDownOffSwitch;

        #endregion

        /// <summary>
        /// Returns a new KnobEditorPlugIn instance each time the base class asks for one.
        /// </summary>
        protected override PlugInStandard GetPlugIn()
        {
            return new KnobEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Knob";
        }

        #region public events

        /// <summary>
        /// An event that occurs when the Value has changed.
        /// </summary>
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueChanged;

        /// <summary>
        /// An event that occurs before the Value has changed.
        /// </summary>
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueBeforeChange;
        #endregion

        #region public constructor and destructor

        /// <summary>
        /// Default contstructor
        /// </summary>
        public Knob() : base()
        {
            // LicenseManager.Validate throws if no valid license is granted, so the sub-objects
            // are only built for a licensed control.
            m_License = LicenseManager.Validate(typeof(Knob), this);
        
            DoCreate();
        }

        ~Knob()
        {
            // Runs cleanup with disposing set to false, as finalizers do, since managed objects
            // may already be finalized at this point.
            this.Dispose(false);
        }
        #endregion

        #region public methods

        /// <summary>
        /// Each sub-object is registered with AddSubClass right after it is created;
        /// PropertyChangedHook compares senders against these same instances.
        /// </summary>
        protected override void CreateObjects()
        {
            m_Value = new ValueDouble();
            AddSubClass(Value);

            m_Body = new KnobBody();
            AddSubClass(Body);

            m_OffSwitch = new KnobOffSwitch();
            AddSubClass(OffSwitch);

            m_Pointer = new PointerKnob();
            AddSubClass(Pointer);

            m_ScaleRange = new ScaleRangeAngular();
            AddSubClass(ScaleRange);
            this.I_Range = this.ScaleRange;

            m_ScaleDisplay = new ScaleDisplayAngular();
            AddSubClass(ScaleDisplay);
            this.I_Display = this.ScaleDisplay;

            m_UIControl = new UIControlKnob();
            AddSubClass(UIControl);

            // The scale display converts values to angles through the same range object the knob
            // uses, so ticks and pointer stay aligned.
            this.I_Display.Range = this.m_ScaleRange;

            // Value's Changing and Changed events are re-raised as ValueBeforeChange and
            // ValueChanged, with the knob as the sender.
            Value.Changing += new ValueDoubleEventHandler(OnValueBeforeChange);
            Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
        }

        protected override void SetDefaults()
        {
            // Base defaults are set first, so the knob-specific values below take precedence over
            // anything the base sets on shared members.
            base.SetDefaults();

            this.Body.Radius = 33;
            this.Body.EdgeWidth = 3;
            this.Body.Style = KnobBodyStyle.Raised;
            this.Body.Color = Color.Empty;
            this.OffSwitch.Enabled = false;
            this.OffSwitch.On = true;
            this.OffSwitch.ColorOn = Color.Lime;
            this.OffSwitch.ColorOff = Color.Red;
            this.OffSwitch.Size = 5;
            this.OffSwitch.Margin = 2;
            this.OffSwitch.OffsetAngle = 20;
            this.Pointer.Color = Color.Red;
            this.Pointer.Margin = 5;
            this.Pointer.Size = 5;
            this.Pointer.Style = PointerStyleKnob.DotSunken;

            // Maps the value range 0 to 100 (Min 0, Span 100) onto a 270 degree arc whose value-0
            // end lies at 225 degrees.
            this.ScaleRange.AngleMin = 225;
            this.ScaleRange.AngleSpan = 270;
            this.ScaleRange.Span = 100;
            this.ScaleRange.Min = 0;
            this.ScaleRange.Reverse = false;

            // A DesiredIncrement of 0 is passed to the automatic tick generator along with its
            // other settings; Automatic is selected below as the active generator style.
            this.ScaleDisplay.GeneratorAuto.DesiredIncrement = 0;
            this.ScaleDisplay.GeneratorAuto.MinTextSpacing = 1;
            this.ScaleDisplay.GeneratorAuto.MinorCount = 4;
            this.ScaleDisplay.GeneratorAuto.MidIncluded = false;
            this.ScaleDisplay.GeneratorFixed.MinorCount = 4;
            this.ScaleDisplay.GeneratorFixed.MidIncluded = false;
            this.ScaleDisplay.GeneratorFixed.MajorCount = 6;
            this.ScaleDisplay.GeneratorStyle = ScaleGeneratorStyle.Automatic;
            this.ScaleDisplay.StartRefValue = 0;
            this.ScaleDisplay.StartRefEnabled = false;
            this.ScaleDisplay.TextAlignment = StringAlignmentAngular.Horizontal;
            this.ScaleDisplay.Margin = 2;
            this.ScaleDisplay.TextWidthMinValue = 0;
            this.ScaleDisplay.TextWidthMinAuto = false;
            this.ScaleDisplay.LineInnerVisible = false;
            this.ScaleDisplay.LineOuterVisible = false;
            this.ScaleDisplay.Visible = true;
            this.ScaleDisplay.TextFormatting.Precision = 1;
            this.ScaleDisplay.TextFormatting.PrecisionStyle = PrecisionStyle.Automatic;
            this.ScaleDisplay.TextFormatting.UnitsText = "";
            this.ScaleDisplay.TextFormatting.Style = TextFormatDoubleStyle.Double;
            this.ScaleDisplay.TextFormatting.DateTimeFormat = "hh:mm:ss";
            this.ScaleDisplay.TickMinor.Alignment = AlignmentStyle.Center;
            this.ScaleDisplay.TickMinor.Length = 3;
            this.ScaleDisplay.TickMinor.Color = Color.Black;
            this.ScaleDisplay.TickMinor.Thickness = 1;
            this.ScaleDisplay.TickMid.Length = 5;
            this.ScaleDisplay.TickMid.Font = null;
            this.ScaleDisplay.TickMid.ForeColor = Color.Empty;
            this.ScaleDisplay.TickMid.TextVisible = true;
            this.ScaleDisplay.TickMid.TextMargin = 2;
            this.ScaleDisplay.TickMid.Alignment = AlignmentStyle.Inside;
            this.ScaleDisplay.TickMid.Color = Color.Black;
            this.ScaleDisplay.TickMid.Thickness = 1;
            this.ScaleDisplay.TickMajor.Length = 12;
            this.ScaleDisplay.TickMajor.Font = null;
            this.ScaleDisplay.TickMajor.ForeColor = Color.Empty;
            this.ScaleDisplay.TickMajor.TextVisible = true;
            this.ScaleDisplay.TickMajor.TextMargin = 0;
            this.ScaleDisplay.TickMajor.Color = Color.Black;
            this.ScaleDisplay.TickMajor.Thickness = 1;

            // DragToDestination turns the knob by the angle the cursor moves, instead of jumping
            // to the cursor as the Pointer style does.
            this.UIControl.MouseControlStyle = MouseControlStyleKnob.DragToDestination;
            this.UIControl.KeyboardEnabled = true;
            this.UIControl.FocusRectangleShow = true;
            this.UIControl.MouseWheelEnabled = true;
        }
        #endregion

        #region protected methods
        protected override Size GetDefaultSize()
        {
            return new Size(157, 120);
        }

        /// <summary>
        /// Returns Size.Empty while Loading; otherwise it lays the scale out around the center of
        /// the inner area at the current body radius and returns the size the scale display reports
        /// it needs.
        /// </summary>
        protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
            if(Loading)
                return Size.Empty;

            // A temporary Graphics is made for text measurement during Generate and disposed after
            // the required size is read.
            Graphics g = this.CreateGraphics();
            PaintArgs p = new PaintArgs(g, this.InnerRectangle, System.Drawing.Color.Empty);

            this.I_Display.CenterPoint = new Point(innerWidth / 2, innerHeight / 2);
            this.I_Display.Radius = this.Body.Radius;
            this.I_Display.Generate(p);

            g.Dispose();

            return this.I_Display.RequiredSize;
        }

        /// <summary>
        /// Picks the largest body radius whose scale still fits inside the inner area, trying radii
        /// 0, 1, 2 and so on until one is too big.
        /// </summary>
        protected override void ManualSizeFixup(int innerWidth, int innerHeight)
        {
            Graphics g = this.CreateGraphics();
            PaintArgs p = new PaintArgs(g, this.InnerRectangle, System.Drawing.Color.Empty);

            this.I_Display.CenterPoint = new Point(innerWidth / 2, innerHeight / 2);
            this.I_Display.Radius = this.Body.Radius;
            this.I_Display.Generate(p);
            Size requiredSize = this.I_Display.RequiredSize;

            int max = 0;

            // Example: for an inner area of 100 by 100, if radius 38 needs 96 by 96 and radius 39
            // needs 100 by 98, the loop stops at 39 and max stays 38. If even radius 0 does not
            // fit, max stays 0 and DoPaint will not draw the body.
            for(int x = 0; x < innerWidth; x++)
            {
                this.I_Display.CenterPoint = new Point(innerWidth / 2, innerHeight / 2);
                this.I_Display.Radius = x;

                this.I_Display.Generate(p);

                requiredSize = this.I_Display.RequiredSize;

                // The check uses >=, so a radius is kept only when its required size is strictly
                // smaller than the inner area in both width and height.
                if(requiredSize.Width >= innerWidth || requiredSize.Height >= innerHeight)
                    break;

                max = x;
            }

            // The radius is set on the body, not only on the display, because DoPaint and
            // CalculateAutoSize read the radius back from Body.
            this.Body.Radius = max;

            g.Dispose();

            base.ManualSizeFixup(innerWidth, innerHeight);
        }

        /// <summary>
        /// Called when a property of a object (this or one of the subofjects) has changed.
        /// </summary>
        /// <param name="sender">The object that has generated the change.</param>
        /// <param name="propertyName">The name of the property that has changed.</param>
        protected override void PropertyChangedHook(object sender, string propertyName)
        {
            if(sender == this.ScaleDisplay)
                DoAutoSize();

            if(sender == this.ScaleDisplay.GeneratorAuto)
                DoAutoSize();

            if(sender == this.ScaleDisplay.GeneratorFixed)
                DoAutoSize();

            if(sender == this.ScaleDisplay.TickMid)
                DoAutoSize();

            if(sender == this.ScaleDisplay.TickMajor)
                DoAutoSize();

            if(sender == this.ScaleDisplay.TickMinor)
                DoAutoSize();

            if(sender == this.ScaleDisplay.TextFormatting)
                DoAutoSize();

            if(sender == this.ScaleRange)
                DoAutoSize();

            if(sender == this.Body)
                DoAutoSize();

            if(sender == this && propertyName == "Font")
                DoAutoSize();

            base.PropertyChangedHook(sender, propertyName);
        }
        #endregion

        #region public properties

        #region Behavior

        #region Value

        /// <summary>
        /// The displayed pointer value.
        /// </summary>
        [Category("Solvonex"), 
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content), 
        Description("")]
        [Bindable(true)]
        public ValueDouble Value
        {
            // Returns the same ValueDouble instance every time; callers read AsDouble or subscribe
            // to its events through it.
            get
            {
                return m_Value;
            }
            // Copies only the number into the existing instance, so the event handlers attached in
            // CreateObjects stay connected and the Changing and Changed events fire on it.
            set
            {
                m_Value.AsDouble = value.AsDouble;
            }
        }

        /// <summary>
        /// Indicates if the Value property should be serialized.
        /// </summary>
        private bool ShouldSerializeValue()
        {
            return Value.ShouldSerialize();
        }

        /// <summary>
        /// Resets the Value to its default value.
        /// </summary>
        private void ResetValue()
        {
            Value.ResetToDefault();
        }
        #endregion

        #region Body

        /// <summary>
        /// Gets the body (border of the knob) of the knob control.
        /// </summary>
        [Category("Solvonex"),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content), 
        Description("Body properties")]
        public KnobBody Body
        {
            get
            {
                return m_Body;
            }
        }

        /// <summary>
        /// Indicates if the Body property should be serialized.
        /// </summary>
        private bool ShouldSerializeBody()
        {
            return Body.ShouldSerialize();
        }

        /// <summary>
        /// Resets the Body to its default value.
        /// </summary>
        private void ResetBody()
        {
            Body.ResetToDefault();
        }
        #endregion

        #region OffSwitch

        /// <summary>
        /// Gets the on/off switch object.
        /// </summary>
        [Category("Solvonex"), 
        Description("Off-Switch properties"),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public KnobOffSwitch OffSwitch
        {
            get
            {
                return m_OffSwitch;
            }
        }

        /// <summary>
        /// Indicates if the OffSwitch property should be serialized.
        /// </summary>
        private bool ShouldSerializeOffSwitch()
        {
            return OffSwitch.ShouldSerialize();
        }

        /// <summary>
        /// Resets the OffSwitch to its default values.
        /// </summary>
        private void ResetOffSwitch()
        {
            OffSwitch.ResetToDefault();
        }
        #endregion

        #region Pointer

        /// <summary>
        /// Defines the display properties of the knobs pointer.
        /// </summary>
        [Category("Solvonex"),
        Description("Pointer properties"),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public PointerKnob Pointer
        {
            get
            {
                return m_Pointer;
            }
        }

        /// <summary>
        /// Indicates if the Pointer property should be serialized.
        /// </summary>
        private bool ShouldSerializePointer()
        {
            return Pointer.ShouldSerialize();
        }

        /// <summary>
        /// Resets the Pointer to its default values.
        /// </summary>
        private void ResetPointer()
        {
            Pointer.ResetToDefault();
        }
        #endregion

        #region UIControl

        /// <summary>
        /// Gets the mouse, keyboard and focus properties of the knob control.
        /// </summary>
        [Category("Solvonex"), 
        Description("UIControl properties"),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UIControlKnob UIControl
        {
            get
            {
                return m_UIControl;
            }
        }

        /// <summary>
        /// Indicates if the UIControl property should be serialized.
        /// </summary>
        private bool ShouldSerializeUIControl()
        {
            return UIControl.ShouldSerialize();
        }

        /// <summary>
        /// Resets the UIControl to its default values.
        /// </summary>
        private void ResetUIControl()
        {
            UIControl.ResetToDefault();
        }
        #endregion

        #endregion

        #region Scale

        #region ScaleRange

        /// <summary>
        /// Gets the scale range of the control.
        /// </summary>
        [Category("Solvonex"), 
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content), 
        Description("")]
        public ScaleRangeAngular ScaleRange
        {
            get
            {
                return m_ScaleRange;
            }
        }

        /// <summary>
        /// Indicates if the ScaleRange property should be serialized.
        /// </summary>
        private bool ShouldSerializeScaleRange()
        {
            return ScaleRange.ShouldSerialize();
        }

        /// <summary>
        /// Resets the ScaleRange to its default value.
        /// </summary>
        private void ResetScaleRange()
        {
            ScaleRange.ResetToDefault();
        }
        #endregion

        #region ScaleDisplay

        /// <summary>
        /// Gets the display properties of the scale.
        /// </summary>
        [Category("Solvonex"), 
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content), 
        Description("")]
        public ScaleDisplayAngular ScaleDisplay
        {
            get
            {
                return m_ScaleDisplay;
            }
        }

        /// <summary>
        /// Indicates if the ScaleDisplay property should be serialized.
        /// </summary>
        private bool ShouldSerializeScaleDisplay()
        {
            return ScaleDisplay.ShouldSerialize();
        }

        /// <summary>
        /// Resets the ScaleDisplay to its default values.
        /// </summary>
        private void ResetScaleDisplay()
        {
            ScaleDisplay.ResetToDefault();
        }
        #endregion

        #endregion

        #endregion

        #region private methods

        #region protected event handlers

        /// <summary>
        /// Turns a cursor position into a value: the angle from the painted center point is
        /// converted through the range and then clamped by the scale display.
        /// </summary>
        private double MouseToValue(MouseEventArgs e)
        {
            double a = Math2.PointToAngle(m_CenterPoint, e.X, e.Y);
            double v = this.ScaleRange.AngleToValue((float)a);
            v = this.ScaleDisplay.ValueClamped(v);
            return v;
        }

        /// <summary>
        /// Internal MouseDown that is called fromn the Mouse Event.
        /// </summary>
        protected override void InternalOnMouseLeft(MouseEventArgs e)
        {
            // Focus is taken on press so that keyboard input and the focus rectangle go to this
            // knob.
            this.IsMouseDown = true;
            this.Focus();

            // The press angle is the reference from which DragToDestination measures the first
            // movement.
            this.m_MouseDownAngle = Math2.PointToAngle(m_CenterPoint, e.X, e.Y);

            // The switch can only be pressed while it is enabled and the press lands inside its
            // hit rectangle; any other press clears the flag.
            if(this.OffSwitch.Enabled && this.OffSwitch.HitRectangle.Contains(e.X, e.Y))
                this.m_MouseDownOffSwitch = true;
            else
                this.m_MouseDownOffSwitch = false;

            // Applies the press as a move at once: in Pointer style the value jumps to the cursor,
            // and in DragToDestination the angle change is zero, so the value only gets
            // re-clamped, or set to 0 while the switch is off.
            InternalOnMouseMove(e);
        }

        /// <summary>
        ///  Internal MouseMove that is called from the Mouse Event.
        /// </summary>
        protected override void InternalOnMouseMove(MouseEventArgs e)
        {
            if(!this.IsMouseDown)
                return;

            double v, a, diff, deltaAngle;

            // minAngle and offsetSwitchAngle are computed here but not read in either case of the
            // switch below.
            double minAngle = I_Range.ValueToAngle(this.ScaleDisplay.ValueClamped(this.ScaleRange.Min)); // Where does the zero 0 pos start
            double offsetSwitchAngle = OffSwitch.OffsetAngle;

            switch(UIControl.MouseControlStyle)
            {
                #region case: MouseControlStyleKnob.Pointer
                case MouseControlStyleKnob.Pointer:
                    Value.AsDouble = MouseToValue(e);
                    break;
                #endregion

                #region case: MouseControlStyleKnob.DragToDestination
                case MouseControlStyleKnob.DragToDestination:
                    // Leaving the switch's hit rectangle while dragging cancels the pending
                    // toggle, so releasing elsewhere will not flip it.
                    if(this.m_MouseDownOffSwitch)
                    {
                        if(!this.OffSwitch.HitRectangle.Contains(e.X, e.Y))
                            this.m_MouseDownOffSwitch = false;
                    }

                    a = Math2.PointToAngle(m_CenterPoint, e.X, e.Y);

                    // Change since the previous step; angles are in degrees, so crossing the 0/360
                    // seam can give a jump of close to ±360.
                    deltaAngle = m_MouseDownAngle - a;

                    // Folds seam jumps back to a small turn. Example: previous angle 350 and
                    // current 10 give 340, which is over 200 and becomes -20. Previous 10 and
                    // current 350 give -340, which becomes 20.
                    if(deltaAngle > 200)
                        deltaAngle -= 360;

                    if(deltaAngle < -200)
                        deltaAngle += 360;


                    // The new angle is the current value's angle minus the turn, so dragging moves
                    // the pointer by exactly the angle the cursor swept around the center.
                    diff = I_Range.ValueToAngle(Value.AsDouble) - deltaAngle;


                    v = I_Range.AngleToValue(diff);

                    // With the switch enabled, the knob works like a switched knob. With Span 100
                    // the threshold is 1: turning below Min - 1 switches it off, and turning above
                    // Min + 1 switches it back on.
                    if(OffSwitch.Enabled)
                    {
                        if(OffSwitch.On)
                        {
                            if(v < this.ScaleRange.Min - this.ScaleRange.Span / 100)
                                OffSwitch.On = false;
                        }
                        else
                        {
                            if(v > this.ScaleRange.Min + this.ScaleRange.Span / 100)
                                OffSwitch.On = true;

                            // Runs on every drag step while the switch was off at the start of the
                            // step, including the step that turns it back on, so that step still
                            // leaves the value at 0.
                            v = 0;
                        }
                    }

                    // The result is always clamped by the scale display before it is stored, so
                    // dragging past either end of the scale holds the value at that end.
                    Value.AsDouble = this.ScaleDisplay.ValueClamped(v);



                    // The reference angle moves to the current cursor angle, so the next step
                    // measures only the new movement.
                    this.m_MouseDownAngle = a;

                    break;
                #endregion
            }
        }

        /// <summary>
        ///  Internal MouseUp that is called from the Mouse Event.
        /// </summary>
        protected override void InternalOnMouseUp(MouseEventArgs e)
        {
            // The toggle happens on release, and only if the press began on the switch, the flag
            // was not cleared by a move, and the cursor is still inside the hit rectangle.
            this.IsMouseDown = false;

            if(this.m_MouseDownOffSwitch)
            {
                if(this.OffSwitch.HitRectangle.Contains(e.X, e.Y))
                    this.OffSwitch.On = !this.OffSwitch.On;
            }
        }

        /// <summary>
        /// Marks the arrow, page and Home/End keys as input keys so they reach InternalOnKeyDown
        /// instead of moving focus to another control.
        /// </summary>
        protected override bool IsInputKey(Keys keyData)
        {
            switch(keyData)
            {
                case Keys.Left:
                    return true;
                case Keys.Right:
                    return true;
                case Keys.Down:
                    return true;
                case Keys.Up:
                    return true;
                case Keys.PageUp:
                    return true;
                case Keys.PageDown:
                    return true;
                case Keys.Home:
                    return true;
                case Keys.End:
                    return true;
                default:
                    return base.IsInputKey(keyData);
            }
        }

        /// <summary>
        /// Internal KeyDown that is called from the Key Event.
        /// </summary>
        protected override void InternalOnKeyDown(KeyEventArgs e)
        {
            // Each key below changes Value and sets IsKeyDown. IsKeyDown is not read in this code.
            if(!this.UIControl.KeyboardEnabled)
                return;

            if(e.KeyCode == Keys.PageUp)
            {
                this.IsKeyDown = true;
                // With the default Span of 100, PageUp/PageDown step by 10 and the arrow keys by
                // 1, always clamped to the scale.
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble + (this.ScaleRange.Span / (double)10));
            }

            if(e.KeyCode == Keys.Up)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble + (this.ScaleRange.Span / (double)100));
            }

            if(e.KeyCode == Keys.Right)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble + (this.ScaleRange.Span / (double)100));
            }

            if(e.KeyCode == Keys.PageDown)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble - (this.ScaleRange.Span / (double)10));
            }

            if(e.KeyCode == Keys.Down)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble - (this.ScaleRange.Span / (double)100));
            }

            if(e.KeyCode == Keys.Left)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble - (this.ScaleRange.Span / (double)100));
            }

            // Home and End assign the range's Min and Max directly, without the ValueClamped call
            // the step keys use.
            if(e.KeyCode == Keys.Home)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleRange.Min;
            }

            if(e.KeyCode == Keys.End)
            {
                this.IsKeyDown = true;
                Value.AsDouble = this.ScaleRange.Max;
            }
        }

        /// <summary>
        /// Internal MouseWheel that is called from the MouseWheel Event.
        /// </summary>
        protected override void InternalOnMouseWheel(MouseEventArgs e)
        {
            if(!UIControl.MouseWheelEnabled)
                return;

            // Each wheel notification moves the value by one hundredth of the span, whatever the
            // size of Delta; a Delta of 0 counts as a downward step.
            if(e.Delta > 0)
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble + (this.ScaleRange.Span / (double)100));
            else
                Value.AsDouble = this.ScaleDisplay.ValueClamped(Value.AsDouble - (this.ScaleRange.Span / (double)100));
        }

        /// <summary>
        /// Internal KeyUp that is called from the Key Event.
        /// </summary>
        protected override void InternalOnKeyUp(KeyEventArgs e)
        {
            // Clears the mouse-down state as well, so a drag still in progress stops responding to
            // moves after any key release.
            this.IsKeyDown = false;
            this.IsMouseDown = false;
        }

        /// <summary>
        /// Re-raised with the knob as the sender; the ValueDouble that raised the event is not
        /// passed on.
        /// </summary>
        private void OnValueChanged(object sender, ValueDoubleEventArgs e)
        {
            if(ValueChanged != null)
                ValueChanged(this, e);
        }

        private void OnValueBeforeChange(object sender, ValueDoubleEventArgs e)
        {
            if(ValueBeforeChange != null)
                ValueBeforeChange(this, e);
        }
        #endregion

        #region DoPaint
        /// <summary>
        /// Paints the control to the specified PaintArgs
        /// </summary>
        /// <param name="p"></param>
        protected override void DoPaint(PaintArgs p)
        {
            // Anti-aliasing is on for the whole paint, and for text only when the scale labels are
            // rotated.
            p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            Point c = p.CenterPoint;

            // Both angles come from clamped values, so an out-of-range Value still draws the
            // pointer at the end of the scale.
            double valueAngle = this.I_Range.ValueToAngle(this.ScaleDisplay.ValueClamped(Value.AsDouble));
            double minAngle =   this.I_Range.ValueToAngle(this.ScaleDisplay.ValueClamped(this.ScaleRange.Min));

            if(this.ScaleDisplay.TextAlignment == StringAlignmentAngular.Rotate
            || this.ScaleDisplay.TextAlignment == StringAlignmentAngular.RotateRigth)
            {
                p.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
            }

            // The scale is laid out again on each paint with the current body radius, and Generate
            // runs before Draw so that Draw uses this layout.
            this.I_Display.CenterPoint = c;
            this.I_Display.Radius = this.Body.Radius;
            this.I_Display.HubRadius = 0;
            this.I_Display.Generate(p);
            this.I_Display.Draw(p);

            // A body radius of 0, which ManualSizeFixup sets when nothing fits, skips the body,
            // pointer and switch and leaves only the scale.
            if(this.Body.Radius > 0)
            {
                this.Body.Draw(p, this.I_Display.CenterPoint, this.IsDown);

                // While the switch is enabled and off, the pointer is drawn OffsetAngle degrees
                // (20 by default) from the value angle to show the off position.
                if(this.OffSwitch.Enabled && !this.OffSwitch.On)
                    Pointer.Draw(p, this.I_Display.CenterPoint, valueAngle - this.OffSwitch.OffsetAngle, this.Body.RadiusEdge);
                else
                    Pointer.Draw(p, this.I_Display.CenterPoint, valueAngle, this.Body.RadiusEdge);

                // The switch is placed at the angle of the range minimum, next to the start of the
                // scale.
                OffSwitch.Draw(p, this.I_Display.CenterPoint, minAngle, this.Body.RadiusEdge);
            }

            // Saved for the mouse handlers, so cursor angles use the center from the most recent
            // paint.
            this.m_CenterPoint = this.I_Display.CenterPoint;

            // The focus rectangle is drawn last, over the knob, and only while the control has
            // focus and FocusRectangleShow is set.
            if(UIControl.FocusRectangleShow && this.Focused)
                p.Graphics.DrawFocusRectangle(p.PenRectangle, this.BackColor);
        }
        #endregion

        #endregion
    }
    #endregion
}
#endregion

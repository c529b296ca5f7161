/*
 * Runs a four-way switch control that drives two steppers: X for left and right, Y for up and
 * down. Input can come from mouse presses on four triangular regions, from the arrow keys or from
 * the mouse wheel. Each input handler resolves a quadrant and a direction into the shared fields
 * m_SwitchQuadrant and m_StepperDirection. It then calls StartStep on press and StopStep on
 * release, and DoPaint reads the same quadrant to shade the pressed triangle. Value events from
 * the steppers are re-raised as this control's ValueX and ValueY events. SetDefaults writes
 * through the sub-object properties, so it depends on CreateObjects having built them first.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Delegates;
using Solvonex.Types;
using Solvonex.Interfaces;

namespace Solvonex.Instrumentation.Professional
{
    [ToolboxBitmap(typeof(ToolboxBitmaps.Access), "SwitchQuad.bmp")]
    [DesignerCategory("code")]
    [DefaultEvent("ValueXChanged"), DefaultProperty("Name")]
    [Description("Solvonex SwitchQuad")]
    [Designer(typeof(SwitchQuadDesigner))]
    [LicenseProvider(typeof(SolvonexLicenseProviderPro))]
    public partial class SwitchQuad : ControlBase
    {
        /// <summary>
        /// Always set together with m_SwitchQuadrant through GetStepperDirection: Left and Bottom
        /// give Decrement, Right and Top give Increment, and Center gives Null.
        /// </summary>
        private DirectionState m_StepperDirection;
        /// <summary>
        /// Holds the quadrant of the latest mouse, key or wheel input. The handlers use it to
        /// choose which stepper to drive, and DoPaint uses it to decide which triangle is drawn
        /// pressed.
        /// </summary>
        private QuadSide m_SwitchQuadrant;
        /// <summary>
        /// Filled with Switch.ColorCenter in DoPaint before the four triangles are drawn.
        /// </summary>
        private Rectangle m_CenterRect;
        /// <summary>
        /// Each side array holds a three-point triangle, allocated in SetDefaults. The same arrays
        /// serve for hit testing in GetSwitchQuadrant and for filling and edge drawing in DoPaint,
        /// so what is drawn is what gets clicked.
        /// </summary>
        private Point[] m_PointArrayLeft;
        private Point[] m_PointArrayTop;
        private Point[] m_PointArrayRight;
        private Point[] m_PointArrayBottom;

        private PointerSwitchQuad m_Switch;
        private Stepper m_StepperX;
        private IStepper I_StepperX;		//A reference to same m_stepper variable but with an interface for easy access.
        private Stepper m_StepperY;
        private IStepper I_StepperY;		//A reference to same m_stepper variable but with an interface for easy access.
        private UIControl m_UIControl;

        /// <summary>
        /// Returns a fresh SwitchQuadEditorPlugIn on every call.
        /// </summary>
        protected override PlugInStandard GetPlugIn()
        {
            return new SwitchQuadEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Switch Quad";
        }

        /// <summary>
        /// Event fired off after the Value changes.
        /// </summary>
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueXChanged;
        /// <summary>
        /// Event fired off before the Value changes.
        /// </summary>
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueXBeforeChange;
        /// <summary>
        /// Event fired off after the Value changes.
        /// </summary>
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueYChanged;
        /// <summary>
        /// Event fired off before the Value changes.
        /// </summary>
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueYBeforeChange;

        /// <summary>
        /// LicenseManager.Validate throws when no valid license is granted, so DoCreate is never
        /// reached in that case.
        /// </summary>
        public SwitchQuad()
        {
            m_License = LicenseManager.Validate(typeof(SwitchQuad), this);

            DoCreate();
        }

        /// <summary>
        /// Passes false, so the finalizer skips the stepper disposal; only an explicit Dispose
        /// releases the steppers.
        /// </summary>
        ~SwitchQuad()
        {
            Dispose(false);
        }

        protected override void Dispose(bool disposing)
        {
            // Each stepper is nulled after disposal, so a repeated Dispose(true) skips it instead
            // of disposing it twice.
            if (disposing && m_StepperX != null)
            {
                m_StepperX.Dispose();
                m_StepperX = null;
            }
            if (disposing && m_StepperY != null)
            {
                m_StepperY.Dispose();
                m_StepperY = null;
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates and registers the four sub-objects, then links the stepper value events to this
        /// control's events. I_StepperX and I_StepperY alias the same Stepper instances as
        /// m_StepperX and m_StepperY.
        /// </summary>
        protected override void CreateObjects()
        {
            m_StepperX = new Stepper();
            // The StepperX property returns the field assigned on the line above, so the new
            // instance is what gets registered.
            AddSubClass(StepperX);
            I_StepperX = m_StepperX;

            m_StepperY = new Stepper();
            AddSubClass(StepperY);
            I_StepperY = m_StepperY;

            m_Switch = new PointerSwitchQuad();
            AddSubClass(Switch);

            m_UIControl = new UIControl();
            AddSubClass(UIControl);

            // Once these subscriptions exist, every change to either stepper's Value, including
            // one made through ValueX or ValueY, reaches the matching public event.
            StepperX.Value.Changing += OnValueXBeforeChange;
            StepperX.Value.Changed += OnValueXChanged;
            StepperY.Value.Changing += OnValueYBeforeChange;
            StepperY.Value.Changed += OnValueYChanged;
        }

        protected override void SetDefaults()
        {
            base.SetDefaults();

            m_PointArrayLeft = new Point[3];
            m_PointArrayTop = new Point[3];
            m_PointArrayRight = new Point[3];
            m_PointArrayBottom = new Point[3];
            // Starting in Center with a Null direction means no triangle draws as pressed and no
            // stepper is selected until input arrives.
            m_SwitchQuadrant = QuadSide.Center;
            m_StepperDirection = DirectionState.Null;

            //Switch
            Switch.Color = Color.Empty;
            Switch.ColorCenter = Color.Empty;
            // A Size of 33 times 3 gives 99, which matches GetDefaultSize, so the auto size and
            // the default size agree.
            Switch.Size = 33;

            //Stepper X
            StepperX.RepeaterInterval = 50;
            // Both steppers share the same defaults: repeat enabled, an initial delay of 500, an
            // interval of 50 and a step of 1.0, not reversed.
            StepperX.RepeaterInitialDelay = 500;
            StepperX.Reversed = false;
            StepperX.StepSize = 1.0;
            StepperX.RepeaterEnabled = true;

            //Stepper Y
            StepperY.RepeaterInterval = 50;
            StepperY.RepeaterInitialDelay = 500;
            StepperY.Reversed = false;
            StepperY.StepSize = 1.0;
            StepperY.RepeaterEnabled = true;

            //UIControl
            UIControl.KeyboardEnabled = true;
            UIControl.FocusRectangleShow = true;
            // With the wheel off by default, InternalOnMouseWheel returns at its first check until
            // this is enabled.
            UIControl.MouseWheelEnabled = false;
        }

        protected override Size GetDefaultSize()
        {
            return new Size(99, 99);
        }

        /// <summary>
        /// The height is replaced by the width, so the control stays square; for example, a request
        /// for 120 by 80 becomes 120 by 120.
        /// </summary>
        protected override void InternalSetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            base.InternalSetBoundsCore(x, y, width, width, specified);
        }

        /// <summary>
        /// Ignores the inner size and uses three Switch.Size units per side; a Size of 33 gives 99
        /// by 99.
        /// </summary>
        protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
            return new Size(Switch.Size * 3, Switch.Size * 3);
        }

        /// <summary>
        /// Reverses CalculateAutoSize using integer division: an inner width of 100 gives a Size of
        /// 33, and a later auto size then yields 99.
        /// </summary>
        protected override void ManualSizeFixup(int innerWidth, int innerHeight)
        {
            Switch.Size = innerWidth / 3;

            base.ManualSizeFixup(innerWidth, innerHeight);
        }

        /// <summary>
        /// A change to Switch.Size triggers DoAutoSize, which resizes the control to three times
        /// the new size.
        /// </summary>
        protected override void PropertyChangedHook(object sender, string propertyName)
        {
            if (sender == Switch)
            {
                if (propertyName == "Size") DoAutoSize();
            }

            base.PropertyChangedHook(sender, propertyName);
        }

        /// <summary>
        /// The ShouldSerializeX and ResetX pairs follow the designer's naming convention, and each
        /// one delegates to the sub-object's own ShouldSerialize and ResetToDefault.
        /// </summary>
        private bool ShouldSerializeSwitch()
        {
            return Switch.ShouldSerialize();
        }

        private void ResetSwitch()
        {
            Switch.ResetToDefault();
        }

        [Category("Solvonex")]
        [Description("Switch properties.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public PointerSwitchQuad Switch
        {
            get { return m_Switch; }
        }

        private bool ShouldSerializeStepperX()
        {
            return StepperX.ShouldSerialize();
        }

        private void ResetStepperX()
        {
            StepperX.ResetToDefault();
        }

        [Category("Solvonex")]
        [Description("Stepper X properties.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public Stepper StepperX
        {
            get { return m_StepperX; }
        }

        private bool ShouldSerializeStepperY()
        {
            return StepperY.ShouldSerialize();
        }

        private void ResetStepperY()
        {
            StepperY.ResetToDefault();
        }

        [Category("Solvonex")]
        [Description("Stepper Y properties.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public Stepper StepperY
        {
            get { return m_StepperY; }
        }

        private bool ShouldSerializeUIControl()
        {
            return UIControl.ShouldSerialize();
        }

        private void ResetUIControl()
        {
            UIControl.ResetToDefault();
        }

        [Category("Solvonex")]
        [Description("UIControl properties.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UIControl UIControl
        {
            get { return m_UIControl; }
        }

        private bool ShouldSerializeValueX()
        {
            return ValueX.ShouldSerialize();
        }

        private void ResetValueX()
        {
            ValueX.ResetToDefault();
        }

        [Category("Solvonex")]
        [Description("Value of X.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ValueDouble ValueX
        {
            get { return StepperX.Value; }
            // Only AsDouble is copied into the stepper's own Value object. The getter keeps
            // returning the stepper's instance, so the assigned object is never stored.
            set { StepperX.Value.AsDouble = value.AsDouble; }
        }

        private bool ShouldSerializeValueY()
        {
            return ValueY.ShouldSerialize();
        }

        private void ResetValueY()
        {
            ValueY.ResetToDefault();
        }

        [Category("Solvonex")]
        [Description("Value of Y.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ValueDouble ValueY
        {
            get { return StepperY.Value; }
            set { StepperY.Value.AsDouble = value.AsDouble; }
        }

        /// <summary>
        /// Re-raises the stepper event with this control as the sender; nothing happens when there
        /// are no subscribers. The three handlers below work the same way.
        /// </summary>
        private void OnValueXChanged(object sender, ValueDoubleEventArgs e)
        {
            if (ValueXChanged != null)
            {
                ValueXChanged(this, e);
            }
        }

        private void OnValueXBeforeChange(object sender, ValueDoubleEventArgs e)
        {
            if (ValueXBeforeChange != null)
            {
                ValueXBeforeChange(this, e);
            }
        }

        private void OnValueYChanged(object sender, ValueDoubleEventArgs e)
        {
            if (ValueYChanged != null)
            {
                ValueYChanged(this, e);
            }
        }

        private void OnValueYBeforeChange(object sender, ValueDoubleEventArgs e)
        {
            if (ValueYBeforeChange != null)
            {
                ValueYBeforeChange(this, e);
            }
        }

        /// <summary>
        /// Top and Bottom presses start StepperY, and Left and Right presses start StepperX. A
        /// press on the center starts neither stepper but still sets IsMouseDown and takes focus.
        /// </summary>
        protected override void InternalOnMouseLeft(MouseEventArgs e)
        {
            UpdateDirectionAndQuadrant(e);
            if (m_SwitchQuadrant == QuadSide.Top || m_SwitchQuadrant == QuadSide.Bottom)
            {
                I_StepperY.StartStep(m_StepperDirection);
            }
            else if (m_SwitchQuadrant == QuadSide.Right || m_SwitchQuadrant == QuadSide.Left)
            {
                I_StepperX.StartStep(m_StepperDirection);
            }

            IsMouseDown = true;
            Focus();
        }

        /// <summary>
        /// The quadrant is taken from the release point, not the press point. If the pointer moved
        /// onto another triangle, the directed StopStep goes to that triangle's stepper, and both
        /// steppers then get StopStep(Null) whatever the release point.
        /// </summary>
        protected override void InternalOnMouseUp(MouseEventArgs e)
        {
            UpdateDirectionAndQuadrant(e);
            if (IsMouseDown)
            {
                IsMouseDown = false;
                if (m_SwitchQuadrant == QuadSide.Top || m_SwitchQuadrant == QuadSide.Bottom)
                {
                    I_StepperY.StopStep(m_StepperDirection);
                }
                else if (m_SwitchQuadrant == QuadSide.Right || m_SwitchQuadrant == QuadSide.Left)
                {
                    I_StepperX.StopStep(m_StepperDirection);
                }
            }
            // IsMouseDown is cleared again outside the check, which covers a release that had no
            // recorded press.
            IsMouseDown = false;
            I_StepperX.StopStep(DirectionState.Null);
            I_StepperY.StopStep(DirectionState.Null);
        }

        /// <summary>
        /// Each wheel event makes one StartStep followed at once by StopStep on a single stepper.
        /// Shift selects X, but ModifierKeys must equal Shift alone, so Shift with Ctrl steps Y.
        /// The event also sets the quadrant and IsKeyDown, which AnimationTimerHandler clears.
        /// </summary>
        protected override void InternalOnMouseWheel(MouseEventArgs e)
        {
            //Ignore the disabled control.
            if (!UIControl.MouseWheelEnabled) return;

            // A Delta of zero falls into the else branch and steps down, or left when Shift is
            // held.
            if (e.Delta > 0)
            {
                //Top  or Right
                if (ModifierKeys == Keys.Shift)
                {
                    I_StepperX.StartStep(DirectionState.Increment);
                    I_StepperX.StopStep(DirectionState.Increment);
                    m_SwitchQuadrant = QuadSide.Right;
                }
                else
                {
                    I_StepperY.StartStep(DirectionState.Increment);
                    I_StepperY.StopStep(DirectionState.Increment);
                    m_SwitchQuadrant = QuadSide.Top;
                }
                IsKeyDown = true;
                AnimationTimerCreate(50);
                DoPropertyChange(this, "MouseWheel");
            }
            else
            {
                //Bottom  or Left
                if (ModifierKeys == Keys.Shift)
                {
                    I_StepperX.StartStep(DirectionState.Decrement);
                    I_StepperX.StopStep(DirectionState.Decrement);
                    m_SwitchQuadrant = QuadSide.Left;
                }
                else
                {
                    I_StepperY.StartStep(DirectionState.Decrement);
                    I_StepperY.StopStep(DirectionState.Decrement);
                    m_SwitchQuadrant = QuadSide.Bottom;
                }
                IsKeyDown = true;
                AnimationTimerCreate(50);
                DoPropertyChange(this, "MouseWheel");
            }
        }

        /// <summary>
        /// Clears the IsKeyDown that the wheel handler set before it started the timer.
        /// </summary>
        protected override void AnimationTimerHandler(object sender)
        {
            IsKeyDown = false;
            base.AnimationTimerHandler(sender);
        }

        /// <summary>
        /// Losing focus while an arrow is held sends StopStep(Null) to both steppers and clears
        /// IsKeyDown, so the next KeyDown is not ignored.
        /// </summary>
        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            I_StepperX.StopStep(DirectionState.Null);
            I_StepperY.StopStep(DirectionState.Null);
            IsKeyDown = false;
        }

        /// <summary>
        /// Marking the four arrows as input keys makes them reach InternalOnKeyDown instead of
        /// being consumed as focus navigation.
        /// </summary>
        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData)
            {
                case Keys.Left:
                    return true;
                case Keys.Right:
                    return true;
                case Keys.Down:
                    return true;
                case Keys.Up:
                    return true;
            }

            return base.IsInputKey(keyData);
        }

        /// <summary>
        /// The IsKeyDown check also blocks a second arrow while the first is held. Only the first
        /// arrow's stepper runs until a release or a loss of focus.
        /// </summary>
        protected override void InternalOnKeyDown(KeyEventArgs e)
        {
            //Ignore the disabled control.
            if (!UIControl.KeyboardEnabled) return;

            //Ignore the auto repeat.
            if (IsKeyDown) return;

            // A non-arrow key maps to QuadSide.Center, starts no stepper and sets no IsKeyDown.
            UpdateDirectionAndQuadrant(e);
            if (m_SwitchQuadrant == QuadSide.Top || m_SwitchQuadrant == QuadSide.Bottom)
            {
                I_StepperY.StartStep(m_StepperDirection);
            }
            else if (m_SwitchQuadrant == QuadSide.Right || m_SwitchQuadrant == QuadSide.Left)
            {
                I_StepperX.StartStep(m_StepperDirection);
            }

            if (m_SwitchQuadrant != QuadSide.Center) IsKeyDown = true;
        }

        protected override void InternalOnKeyUp(KeyEventArgs e)
        {
            // The quadrant comes from the key being released. Only an arrow's release ends the key
            // press; it stops both steppers, as it need not be the arrow that started the step.
            UpdateDirectionAndQuadrant(e);
            // For example, holding Up starts StepperY with Increment. Releasing Up resolves Top
            // and Increment, so both steppers get StopStep(Increment).
            if (IsKeyDown && m_SwitchQuadrant != QuadSide.Center)
            {
                I_StepperX.StopStep(m_StepperDirection);
                I_StepperY.StopStep(m_StepperDirection);
                IsKeyDown = false;
            }
        }

        /// <summary>
        /// The mouse overload resolves the quadrant by hit test and the key overload by key code.
        /// Both set the quadrant and the direction together, so the two fields always agree.
        /// </summary>
        protected void UpdateDirectionAndQuadrant(MouseEventArgs e)
        {
            m_SwitchQuadrant = GetSwitchQuadrant(e.X, e.Y);
            m_StepperDirection = GetStepperDirection(m_SwitchQuadrant);
        }

        protected void UpdateDirectionAndQuadrant(KeyEventArgs e)
        {
            m_SwitchQuadrant = GetSwitchQuadrant(e.KeyCode);
            m_StepperDirection = GetStepperDirection(m_SwitchQuadrant);
        }

        /// <summary>
        /// For example, Right returns Increment, Bottom returns Decrement, and Center or any other
        /// value returns Null.
        /// </summary>
        protected DirectionState GetStepperDirection(QuadSide quadrant)
        {
            if (quadrant == QuadSide.Left)
                return DirectionState.Decrement;
            else if (quadrant == QuadSide.Right)
                return DirectionState.Increment;
            else if (quadrant == QuadSide.Top)
                return DirectionState.Increment;
            else if (quadrant == QuadSide.Bottom)
                return DirectionState.Decrement;

            return DirectionState.Null;
        }

        /// <summary>
        /// Maps only the four arrow keys; any other key gives Center, which every handler treats as
        /// no step.
        /// </summary>
        protected QuadSide GetSwitchQuadrant(Keys key)
        {
            if (key == Keys.Up)
                return QuadSide.Top;
            else if (key == Keys.Right)
                return QuadSide.Right;
            else if (key == Keys.Down)
                return QuadSide.Bottom;
            else if (key == Keys.Left)
                return QuadSide.Left;

            return QuadSide.Center;
        }

        /// <summary>
        /// The triangles are tried in the order top, right, bottom, left, so a point inside more
        /// than one triangle goes to the first match. A point inside none of them, including the
        /// center rectangle, gives Center.
        /// </summary>
        protected QuadSide GetSwitchQuadrant(int x, int y)
        {
            Point p = new Point(x, y);
            if (HitTest.Contains(p, m_PointArrayTop))
                return QuadSide.Top;
            else if (HitTest.Contains(p, m_PointArrayRight))
                return QuadSide.Right;
            else if (HitTest.Contains(p, m_PointArrayBottom))
                return QuadSide.Bottom;
            else if (HitTest.Contains(p, m_PointArrayLeft))
                return QuadSide.Left;

            return QuadSide.Center;
        }

        /// <summary>
        /// The face colors are reassigned on every paint. CalculatePaint runs before m_CenterRect
        /// and the point arrays are drawn.
        /// </summary>
        protected override void DoPaint(PaintArgs p)
        {
            iColors.FaceColorLight = SystemColors.ControlLightLight;
            iColors.FaceColorDark = SystemColors.ControlDarkDark;

            // At most one of these flags can be true: the one for the stored quadrant, and only
            // while IsDown holds.
            bool LeftDown = (m_SwitchQuadrant == QuadSide.Left && IsDown);
            bool TopDown = (m_SwitchQuadrant == QuadSide.Top && IsDown);
            bool RightDown = (m_SwitchQuadrant == QuadSide.Right && IsDown);
            bool BottomDown = (m_SwitchQuadrant == QuadSide.Bottom && IsDown);

            p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            CalculatePaint(p, p.DrawRectangle);

            p.Graphics.FillRectangle(p.Graphics.Brush(Switch.ColorCenter), m_CenterRect);

            p.Graphics.FillPolygon(p.Graphics.Brush(Switch.Color), m_PointArrayTop);
            p.Graphics.FillPolygon(p.Graphics.Brush(Switch.Color), m_PointArrayRight);
            p.Graphics.FillPolygon(p.Graphics.Brush(Switch.Color), m_PointArrayBottom);
            p.Graphics.FillPolygon(p.Graphics.Brush(Switch.Color), m_PointArrayLeft);

            // Each triangle's three edges get colors from ToFaceColor, using that triangle's face
            // references, the rotation and its own down flag. Only the pressed triangle's edges
            // therefore use the down shading.
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, TopDown)), m_PointArrayTop[0], m_PointArrayTop[1]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, TopDown)), m_PointArrayTop[1], m_PointArrayTop[2]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Bottom, p.Rotation, TopDown)), m_PointArrayTop[2], m_PointArrayTop[0]);

            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Top, p.Rotation, RightDown)), m_PointArrayRight[0], m_PointArrayRight[1]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, RightDown)), m_PointArrayRight[1], m_PointArrayRight[2]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, RightDown)), m_PointArrayRight[2], m_PointArrayRight[0]);

            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Bottom, p.Rotation, BottomDown)), m_PointArrayBottom[0], m_PointArrayBottom[1]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Top, p.Rotation, BottomDown)), m_PointArrayBottom[1], m_PointArrayBottom[2]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, BottomDown)), m_PointArrayBottom[2], m_PointArrayBottom[0]);

            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, LeftDown)), m_PointArrayLeft[0], m_PointArrayLeft[1]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Bottom, p.Rotation, LeftDown)), m_PointArrayLeft[1], m_PointArrayLeft[2]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Top, p.Rotation, LeftDown)), m_PointArrayLeft[2], m_PointArrayLeft[0]);

            // The focus rectangle needs both FocusRectangleShow and actual focus.
            if (UIControl.FocusRectangleShow && Focused)
            {
                p.Graphics.DrawFocusRectangle(p.PenRectangle, base.BackColor);
            }
        }
    }
}

/*
 * A two-state valve control: a head drawn above a body, with its open state held in a ValueBoolean
 * and toggled by click, space key or mouse wheel. CreateObjects builds the body, head, value and
 * input settings as registered sub-objects and forwards the value's Changing and Changed events as
 * ValueBeforeChange and ValueChanged. Each paint splits the drawing area into head and body
 * rectangles by port style and lets head and body draw themselves. It also rebuilds the click
 * region that the mouse handlers hit-test, so mouse toggles do nothing until the first paint.
 */
using  Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex;
using Solvonex.Types;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Solvonex.Instrumentation.Professional
{
    [
    DesignerAttribute(typeof(Design.ValveDesigner)),
    DesignerCategory("code"),
    LicenseProvider(typeof(SolvonexLicenseProviderPro)),
    DefaultProperty("Name"),
    DefaultEvent("ValueChanged"),
    Description("Valve"),
    ToolboxBitmap(typeof(ToolboxBitmaps.Access),"Valve.bmp")
    ]

    public class Valve : ControlBase
    {
        private ValveBody m_Body;
        private ValveHead m_Head;
        private ValvePortStyle m_Style;
        private ValueBoolean m_Value;
        private UIControlValve m_UIControl;
        /// <summary>
        /// Area that accepts mouse toggles; rebuilt on each two- or three-port paint from
        /// UIControl.MouseControlStyle and null before the first one.
        /// </summary>
        private Region m_ClickRegion;
        protected override PlugInStandard GetPlugIn()
        {
            return new ValveEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Valve";
        }

        [Category("Solvonex")]
        public event ValueBooleanEventHandler ValueChanged;

        [Category("Solvonex")]
        public event ValueBooleanEventHandler ValueBeforeChange;

        public Valve() : base()
        {
            // LicenseManager.Validate throws when no valid license is found, so DoCreate never
            // runs for an unlicensed control.
            m_License = LicenseManager.Validate(typeof(Valve), this);
            base.DoCreate();
        }

        ~Valve()
        {
            base.Dispose(false);
        }

        /// <summary>
        /// The Body, Head, UIControl and Value getters return these fields unchecked, so anything
        /// that touches them needs this method to have run first.
        /// </summary>
        protected override void CreateObjects()
        {
            m_Body = new ValveBody();
            AddSubClass(this.Body);

            m_Head = new ValveHead();
            AddSubClass(this.Head);

            m_Value = new ValueBoolean();
            AddSubClass(this.m_Value);

            m_UIControl = new UIControlValve();
            AddSubClass(this.m_UIControl);

            // The valve's own events are raised from these handlers with the valve as sender, not
            // the inner ValueBoolean.
            this.Value.Changing += this.OnValueBeforeChange;
            this.Value.Changed += this.OnValueChanged;
        }

        protected override void SetDefaults()
        {
            base.SetDefaults();

            this.Style = ValvePortStyle.Port2;

            this.Head.ColorActive = Color.Lime;
            this.Head.ColorInactive = Color.Red;

            this.Body.Color = Color.Empty;
            this.Body.ColorFollowHead = false;

            this.UIControl.MouseControlStyle = MouseControlStyleValve.ClickAnywhere;
            this.UIControl.KeyboardEnabled = true;
            this.UIControl.MouseWheelEnabled = true;
            this.UIControl.FocusRectangleShow = true;
        }

        protected override Size GetDefaultSize()
        {
            return new Size(56, 48);
        }

        /// <summary>
        /// Each ShouldSerializeX and ResetX pair is found by name through reflection and hands the
        /// decision to the sub-object, so a nested object is saved or reset as a whole through its
        /// own logic.
        /// </summary>
        private bool ShouldSerializeBody()
        {
            return (((ISubClassBase)this.Body).ShouldSerialize());
        }

        private void ResetBody()
        {
            ((ISubClassBase)this.Body).ResetToDefault();
        }
        [
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
        Category("Solvonex"),
        Description("Contains the properties for the valve's body.")
        ]
        public ValveBody Body
        {
            get { return m_Body; }
        }

        private bool ShouldSerializeHead()
        {
            return (((ISubClassBase)this.Head).ShouldSerialize());
        }

        private void ResetHead()
        {
            ((ISubClassBase)this.Head).ResetToDefault();
        }
        [
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
        Category("Solvonex"),
        Description("Contains the properties for the valve's head.")
        ]
        public ValveHead Head
        {
            get { return m_Head; }
        }

        private bool ShouldSerializeUIControl()
        {
            return (((ISubClassBase)this.UIControl).ShouldSerialize());
        }

        private void ResetUIControl()
        {
            ((ISubClassBase)this.UIControl).ResetToDefault();
        }
        [
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
        Category("Solvonex"),
        Description("Contains the UIControl properties for the valve.")
        ]
        public UIControlValve UIControl
        {
            get { return m_UIControl; }
        }

        private bool ShouldSerializeValue()
        {
            return (((ISubClassBase)this.Value).ShouldSerialize());
        }

        private void ResetValue()
        {
            ((ISubClassBase)this.Value).ResetToDefault();
        }
        [
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
        Category("Solvonex"),
        Description("Indicates whether the valve is open.")
        ]
        public ValueBoolean Value
        {
            get { return m_Value; }
            // Copies only the boolean into the existing ValueBoolean, so the instance and the
            // event wiring made in CreateObjects stay in place.
            set { m_Value.AsBoolean = value.AsBoolean; }
        }

        private bool ShouldSerializeStyle()
        {
            return base.PropertyShouldSerialize("Style");
        }

        private void ResetStyle()
        {
            base.PropertyReset("Style");
        }
        [
        Category("Solvonex"),
        Description("")
        ]
        public ValvePortStyle Style
        {
            get
            {
                return m_Style;
            }
            set
            {
                // Same pattern as the body's settings: a change notification only when the style
                // actually differs.
                base.PropertyUpdateDefault("Style", value);
                if ((this.Style != value))
                {
                    this.m_Style = value;
                    base.DoPropertyChange(this, "Style");
                }
            }
        }

        private void OnValueChanged(object sender, ValueBooleanEventArgs e)
        {
            // With no subscriber attached, the forwarded event is simply dropped.
            if (ValueChanged != null)
            {
                ValueChanged(this, e);
            }
        }
        private void OnValueBeforeChange(object sender, ValueBooleanEventArgs e)
        {
            if (ValueBeforeChange != null)
            {
                ValueBeforeChange(this, e);
            }
        }

        protected override void InternalOnKeyDown(KeyEventArgs e)
        {
            if (!this.UIControl.KeyboardEnabled)
            {
                return;
            }
            // A space press only marks the key as down and cancels any mouse press; the toggle
            // waits for the release.
            if (e.KeyCode == Keys.Space)
            {
                base.IsKeyDown = true;
                base.IsMouseDown = false;
            }
        }

        protected override void InternalOnKeyUp(KeyEventArgs e)
        {
            if (!this.UIControl.KeyboardEnabled)
            {
                return;
            }
            // A release toggles only after a recorded press, so a space release whose press this
            // control never saw does nothing.
            if (!base.IsKeyDown)
            {
                return;
            }
            base.IsKeyDown = false;
            base.IsMouseDown = false;
            if (e.KeyCode == Keys.Space)
            {
                this.Value.AsBoolean = !this.Value.AsBoolean;
            }
        }

        protected override void InternalOnMouseWheel(MouseEventArgs e)
        {
            if (!this.UIControl.MouseWheelEnabled)
            {
                return;
            }
            // The wheel sets rather than toggles: Delta 120 gives true and -120 gives false, and a
            // Delta of 0 also gives false.
            this.Value.AsBoolean = (e.Delta > 0);
        }

        protected override void InternalOnMouseLeft(MouseEventArgs e)
        {
            // Focus is taken on every left press, even before a click region exists.
            base.Focus();
            if ((this.m_ClickRegion == null))
            {
                return;
            }
            if ((this.m_ClickRegion.IsVisible(new PointF(e.X, e.Y))))
            {
                base.IsMouseDown = true;
            }
        }

        /// <summary>
        /// A toggle needs both press and release inside the click region; releasing outside only
        /// clears the pressed state.
        /// </summary>
        protected override void InternalOnMouseUp(MouseEventArgs e)
        {
            if (!base.IsMouseDown)
            {
                return;
            }
            if ((this.m_ClickRegion == null))
            {
                return;
            }
            base.IsMouseDown = false;
            if ((this.m_ClickRegion.IsVisible(new PointF(e.X, e.Y))))
            {
                this.Value.AsBoolean = (!this.Value.AsBoolean);
            }
        }

        protected override void DoPaint(PaintArgs p)
        {
            // A Style other than Port2 or Port3 paints nothing and leaves the previous click
            // region in place.
            switch (this.Style)
            {
                case ValvePortStyle.Port2:
                    Draw2Port(p);
                    break;
                case ValvePortStyle.Port3:
                    Draw3Port(p);
                    break;
            }
        }

        private void Draw2Port(PaintArgs p)
        {
            p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            int w = p.WidthHalf;
            // r1 is a body band w tall at the bottom and r2 the head above it; with WidthHalf 28,
            // Top 0 and Bottom 48, r1 spans y 20 to 48 and r2 spans y 0 to 19.
            Rectangle r1 = iRectangle.FromLTRB(p.Left, p.Bottom - w, p.Right, p.Bottom);
            Rectangle r2 = iRectangle.FromLTRB(p.Left, p.Top, p.Right, r1.Top - 1);
            int faceOffset = p.WidthHalf;
            ((IValveHead)this.Head).Draw(p, this.Value.AsBoolean, faceOffset, this.IsDown, r2);
            ((IValveBody)this.Body).Draw(p, this, this.IsDown, r1);
            // Outline of head plus body, used only by the ClickHeadAndBody mouse style.
            var gp = new System.Drawing.Drawing2D.GraphicsPath();
            gp.AddRectangle(r2);
            gp.AddRectangle(r1);
            if ((this.UIControl.FocusRectangleShow & this.Focused))
            {
                p.Graphics.DrawFocusRectangle(p.PenRectangle, this.BackColor);
            }
            // Rebuilt on every paint so later hit tests use the layout just drawn; a mouse style
            // outside these three keeps the previous region.
            switch (this.UIControl.MouseControlStyle)
            {
                case MouseControlStyleValve.ClickAnywhere:
                    m_ClickRegion = new Region(p.DrawRectangle);
                    break;
                case MouseControlStyleValve.ClickHead:
                    m_ClickRegion = new Region(r2);
                    break;
                case MouseControlStyleValve.ClickHeadAndBody:
                    m_ClickRegion = new Region(gp);
                    break;
            }
            // The region has already been built from the path, so the path can be released here.
            gp.Dispose();
        }

        private void Draw3Port(PaintArgs p)
        {
            p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            int w = p.WidthHalf;
            // The body band is 1.5 times w tall to fit the lower triangle. With WidthHalf 28 and
            // Bottom 48 it is 42 pixels, leaving y 0 to 5 for the head. The int cast truncates, so
            // w 27 gives 40, not 40.5.
            Rectangle r1 = iRectangle.FromLTRB(p.Left, p.Bottom - (int)(1.5 * w), p.Right, p.Bottom);
            Rectangle r2 = iRectangle.FromLTRB(p.Left, p.Top, p.Right, r1.Top - 1);
            int faceOffset = p.WidthHalf;
            ((IValveHead)this.Head).Draw(p, this.Value.AsBoolean, faceOffset, this.IsDown, r2);
            ((IValveBody)this.Body).Draw(p, this, this.IsDown, r1);
            var gp = new System.Drawing.Drawing2D.GraphicsPath();
            gp.AddRectangle(r2);
            gp.AddRectangle(r1);
            if ((this.UIControl.FocusRectangleShow & this.Focused))
            {
                p.Graphics.DrawFocusRectangle(p.PenRectangle, this.BackColor);
            }
            switch (this.UIControl.MouseControlStyle)
            {
                case MouseControlStyleValve.ClickAnywhere:
                    m_ClickRegion = new Region(p.DrawRectangle);
                    break;
                case MouseControlStyleValve.ClickHead:
                    m_ClickRegion = new Region(r2);
                    break;
                case MouseControlStyleValve.ClickHeadAndBody:
                    m_ClickRegion = new Region(gp);
                    break;
            }
            gp.Dispose();
        }
    }
}

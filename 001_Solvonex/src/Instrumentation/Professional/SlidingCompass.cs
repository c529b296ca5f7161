/*
 * Draws a compass heading as a linear scale that slides past fixed pointers, as a licensed
 * designer-aware control. CreateObjects builds the pointer collection, background, linear range
 * and linear display, and links the display to the range in degree and sliding mode. The first
 * pointer's value drives the view: PropertyChangedHook recentres ScaleRange on that heading, so
 * the scale shows a window of Span degrees around it. DoPaint reserves side room for the pointers,
 * draws the background and scale in the band between, and then draws each pointer at the pixel for
 * its angle. Value events from each pointer are passed on as the control's own ValueChanged and
 * ValueBeforeChange.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.Serialization;
using System.Drawing.Design;
using Solvonex.Delegates;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional
{
    [DesignerCategory("code")]
    [DefaultEvent("ValueChanged")]
    [DefaultProperty("Name")]
    [DescriptionAttribute("SlidingCompass")]
    [LicenseProviderAttribute(typeof(SolvonexLicenseProviderPro))]
    [ToolboxBitmapAttribute(typeof(ToolboxBitmaps.Access), "SlidingCompass.bmp")]
    [System.ComponentModel.Designer(typeof(Solvonex.Design.SlidingCompassDesigner))]
    public class SlidingCompass : ControlBase
    {
        #region Designer
        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.SlidingCompassEditorPlugIn();
        }
        protected override string GetPlugInTitle()
        {
            return "Sliding Compass";
        }
        #endregion

        #region Events definition

        [Category("Solvonex")]
        public event Solvonex.Delegates.ValueDoubleEventHandler ValueChanged;

        [Category("Solvonex")]
        public event Solvonex.Delegates.ValueDoubleEventHandler ValueBeforeChange;

        #endregion


        #region Constructor/Destructor
        public SlidingCompass()
            : base()
        {
            // Validation runs before DoCreate, so no sub-objects are built for an instance whose
            // licence check fails; LicenseManager.Validate throws when no valid licence is
            // granted.
            m_License = LicenseManager.Validate(typeof(Solvonex.Instrumentation.Professional.SlidingCompass), this);
            DoCreate();
        }

        /// <summary>
        /// Finalizer calls Dispose(false) so only unmanaged resources are released if the owner
        /// never disposes it.
        /// </summary>
        ~SlidingCompass()
        {
            Dispose(false);
        }
        #endregion Constructor/Destructor

        #region Implementation


        protected override void CreateObjects()
        {
            // The collection is given this control as its owner at construction.
            m_Pointers = new PointerSlidingScaleCollection(this);

            m_ScaleBackground = new SlidingScaleBackground();
            AddSubClass(ScaleBackground);

            m_ScaleRange = new ScaleRangeLinear();
            AddSubClass(ScaleRange);

            m_ScaleDisplay = new ScaleDisplayLinear();
            AddSubClass(ScaleDisplay);

            // I_Display is the same object as m_ScaleDisplay seen through IScaleDisplayLinear; the
            // clip, bounds, edge, generate and draw calls in CalculateAutoSize and DoPaint go
            // through it.
            I_Display = ((Solvonex.Interfaces.IScaleDisplayLinear)(ScaleDisplay));

            // The display reads its limits from m_ScaleRange, so every later change to
            // ScaleRange.Min moves the drawn ticks.
            I_Display.Range = m_ScaleRange;
            I_Display.DegreeModeEnabled = true;
            I_Display.SlidingScale = true;

            // These handlers attach to and detach from each pointer's Value events as pointers
            // enter and leave the collection, which is what makes the control-level events fire.
            m_Pointers.ObjectAdded += new AddRemoveObjectEventHandler(m_Pointers_ObjectAdded);
            m_Pointers.ObjectRemoved += new AddRemoveObjectEventHandler(m_Pointers_ObjectRemoved);

        }

        protected override void SetComponentDefaults()
        {
            Pointers.Reset();
        }

        protected override void SetDefaults()
        {
            base.SetDefaults();

            TabStop = false;

            ScaleBackground.Color = Color.Empty;
            ScaleBackground.Style = SlidingScaleBackgroundStyle.BGStyleAuto;

            // Span 100 with Min -50 gives a window of -50 to 50 centred on heading 0, the same
            // result PropertyChangedHook gives when there is no pointer.
            ScaleRange.Span = 100;
            ScaleRange.Min = -50;
            ScaleRange.Reverse = false;

            ScaleDisplay.GeneratorAuto.DesiredIncrement = 0;
            ScaleDisplay.GeneratorAuto.MinTextSpacing = 1;
            ScaleDisplay.GeneratorAuto.MinorCount = 4;
            ScaleDisplay.GeneratorAuto.MidIncluded = false;
            ScaleDisplay.GeneratorFixed.MinorCount = 4;
            ScaleDisplay.GeneratorFixed.MidIncluded = false;
            ScaleDisplay.GeneratorFixed.MajorCount = 6;
            ScaleDisplay.AntiAliasEnabled = true;
            ScaleDisplay.GeneratorStyle = ScaleGeneratorStyle.Auto;
            ScaleDisplay.Direction = SideDirection.Right;
            ScaleDisplay.Margin = 0;
            ScaleDisplay.StartRefValue = 0;
            ScaleDisplay.StartRefEnabled = false;
            ScaleDisplay.TextRotation = TextRotation.Horizontal;
            ScaleDisplay.TextAlignment = StringAlignment.Near;
            ScaleDisplay.TextWidthMinValue = 8;
            ScaleDisplay.TextWidthMinAuto = false;
            ScaleDisplay.LineInnerVisible = false;
            ScaleDisplay.LineOuterVisible = false;
            ScaleDisplay.Visible = true;

            ScaleDisplay.TextFormatting.Precision = 1;
            ScaleDisplay.TextFormatting.PrecisionStyle = PrecisionStyle.NumberOfDigits;
            ScaleDisplay.TextFormatting.UnitsText = "";
            ScaleDisplay.TextFormatting.Style = TextFormatDoubleStyle.Double;
            ScaleDisplay.TextFormatting.DateTimeFormat = "hh:mm:ss";

            ScaleDisplay.TickMinor.Alignment = AlignmentStyle.Inside;
            ScaleDisplay.TickMinor.Length = 3;
            ScaleDisplay.TickMinor.Color = Color.Black;
            ScaleDisplay.TickMinor.Thickness = 1;
            ScaleDisplay.TickMid.Length = 5;
            ScaleDisplay.TickMid.Font = null;//Font is set from object font when not specified
            ScaleDisplay.TickMid.ForeColor = Color.Empty;
            ScaleDisplay.TickMid.TextVisible = true;
            ScaleDisplay.TickMid.TextMargin = 2;
            ScaleDisplay.TickMid.Alignment = AlignmentStyle.Inside;
            ScaleDisplay.TickMid.Color = Color.Black;
            ScaleDisplay.TickMid.Thickness = 1;
            ScaleDisplay.TickMajor.Length = 7;
            ScaleDisplay.TickMajor.Font = null;//Font is set from object font when not specified
            ScaleDisplay.TickMajor.ForeColor = Color.Empty;
            ScaleDisplay.TickMajor.TextVisible = true;
            ScaleDisplay.TickMajor.TextMargin = 2;
            ScaleDisplay.TickMajor.Color = Color.Black;
            ScaleDisplay.TickMajor.Thickness = 1;
        }

        public override void LoadingBegin()
        {
            base.LoadingBegin();
            // Clearing at the start of loading means the collection then holds only pointers added
            // after this point.
            Pointers.Clear();
        }

        protected override Size GetDefaultSize()
        {
            return new System.Drawing.Size(77, 208);
        }

        /// <summary>
        /// The width is measured by generating the scale over the full inner height and taking its
        /// depth, then adding the widest left and widest right room any pointer asks for; for
        /// example depth 40, largest SpaceLeft 10 and largest SpaceRight 12 give a width of 62. The
        /// returned height is 0.
        /// </summary>
        protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
            // The Graphics is only needed for Generate and is disposed right after it, before the
            // pointer loop.
            Graphics p = CreateGraphics();
            PaintArgs e = new PaintArgs(p, InnerRectangle, Color.Empty);

            I_Display.SetClipEnds(0, innerHeight);
            I_Display.SetBoundsEnds(0, innerHeight);

            I_Display.Generate(e);

            p.Dispose();

            int maxLeftSpace = 0;
            int maxRightSpace = 0;

            foreach (IPointerSlidingScale pointer in Pointers)
            {
                maxLeftSpace = Math.Max(maxLeftSpace, pointer.SpaceLeft);
                maxRightSpace = Math.Max(maxRightSpace, pointer.SpaceRight);
            }


            return new Size(I_Display.MaxDepth + maxLeftSpace + maxRightSpace, 0); 
        }

        /// <summary>
        /// Runs for every property change, whatever the sender. It first recentres the range, then
        /// asks for an auto-size pass only when the sender affects width, and calls the base hook
        /// last.
        /// </summary>
        protected override void PropertyChangedHook(object sender, string propertyName)
        {
            //Keep range synchronised with needle direction
            if (Value != null)
            {
                // The window is centred on the first pointer's normalized heading: a heading that
                // normalizes to 90 with Span 100 sets Min to 40, so the scale shows 40 to 140.
                ScaleRange.Min = Math2.AngleNormalized(Value.AsDouble) - (ScaleRange.Span / 2);
            }
            else
            {
                ScaleRange.Min = -(ScaleRange.Span / 2);
            }

            // Changes to the display, its generators, ticks, text formatting, the range, the
            // pointers, or the control's Font can change the scale depth or the pointer room, so
            // each of these senders triggers DoAutoSize.
            if (sender == ScaleDisplay) DoAutoSize();

            if (sender == ScaleDisplay.GeneratorAuto) DoAutoSize();
            if (sender == ScaleDisplay.GeneratorFixed) DoAutoSize();

            if (sender == ScaleDisplay.TickMid) DoAutoSize();
            if (sender == ScaleDisplay.TickMajor) DoAutoSize();
            if (sender == ScaleDisplay.TickMinor) DoAutoSize();

            if (sender == ScaleDisplay.TextFormatting) DoAutoSize();

            if (sender == ScaleRange) DoAutoSize();

            if (sender == Pointers) DoAutoSize();
            if (sender is PointerSlidingScale) DoAutoSize(); 
            if ((sender == this) &&  (propertyName == "Font")) DoAutoSize();

            base.PropertyChangedHook(sender, propertyName);
        }
        #endregion

        /// <summary>
        /// Value is hidden from serialization and is stored through the pointers collection, so
        /// these helpers act on the first pointer's value and do nothing without a pointer.
        /// </summary>
        private bool ShouldSerializeValue() { return (Value != null) && ((ISubClassBase)Value).ShouldSerialize(); }
        private void ResetValue() { if (Value != null) ((ISubClassBase)Value).ResetToDefault(); }

        [Category("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ValueDouble Value
        {
            // Returns the first pointer's value, or null when the collection is empty.
            get
            {
                if (Pointers.Count > 0)
                    return Pointers[0].Value;
                else
                    return null;
            }
            // With no pointers the assignment is ignored.
            set
            {
                if (Pointers.Count > 0)
                {
                    Pointers[0].Value = value;
                }
            }
        }

        /// <summary>
        /// Pointers are always written by the designer, whatever their contents.
        /// </summary>
        bool ShouldSerializePointers() { return true; }
        void ResetPointers() { Pointers.Reset(); }

        [Category("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public PointerSlidingScaleCollection Pointers
        {
            get { return m_Pointers; }
        }

        private bool ShouldSerializeScaleBackground() { return ((ISubClassBase)m_ScaleBackground).ShouldSerialize(); }
        private void ResetScaleBackground() { ((ISubClassBase)m_ScaleBackground).ResetToDefault(); }

        [Category("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public SlidingScaleBackground ScaleBackground
        {
            get { return m_ScaleBackground; }
        }

         private bool ShouldSerializeScaleRange() { return ((ISubClassBase)m_ScaleRange).ShouldSerialize(); }
        private void ResetScaleRange() { ((ISubClassBase)m_ScaleRange).ResetToDefault(); }

        [Category("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ScaleRangeLinear ScaleRange
        {
            get { return m_ScaleRange; }
        }

         private bool ShouldSerializeScaleDisplay() { return ((ISubClassBase)m_ScaleDisplay).ShouldSerialize(); }
        private void ResetScaleDisplay() { ((ISubClassBase)m_ScaleDisplay).ResetToDefault(); }

        [Category("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ScaleDisplayLinear ScaleDisplay
        {
            get { return m_ScaleDisplay; }
        }

        #region Event Handlers
        /// <summary>
        /// Hooks the new pointer's Changing and Changed events to the relay methods below.
        /// </summary>
        void m_Pointers_ObjectAdded(object sender, Solvonex.Classes.ObjectEventArgs e)
        {
            (e.Object as PointerSlidingScale).Value.Changing += new ValueDoubleEventHandler(OnValueBeforeChange);
            (e.Object as PointerSlidingScale).Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
        }

        /// <summary>
        /// Removing with new delegate instances still detaches the handlers added above, because
        /// delegate removal matches on target and method.
        /// </summary>
        void m_Pointers_ObjectRemoved(object sender, Solvonex.Classes.ObjectEventArgs e)
        {
            (e.Object as PointerSlidingScale).Value.Changing -= new ValueDoubleEventHandler(OnValueBeforeChange);
            (e.Object as PointerSlidingScale).Value.Changed -= new ValueDoubleEventHandler(OnValueChanged);
        }

        /// <summary>
        /// The sender is replaced with this control while the event arguments pass through
        /// unchanged, so subscribers see the control as the source.
        /// </summary>
        void OnValueChanged(object sender, ValueDoubleEventArgs e)
        {
            if (ValueChanged != null)
            {
                ValueChanged(this, e); 
            }
        }

        void OnValueBeforeChange(object sender, ValueDoubleEventArgs e)
        {
            if (ValueBeforeChange != null)
            {
                ValueBeforeChange(this, e);
            }
        }

        #endregion Event Handlers

        #region Painting
        /// <summary>
        /// Room for pointers is computed in the same way as in CalculateAutoSize, so the painted
        /// scale band matches the measured width.
        /// </summary>
        protected override void DoPaint(PaintArgs p)
        {
            int largestSpaceForPointersLeft = 0;
            int largestSpaceForPointersRight = 0;

            foreach (IPointerSlidingScale pointer in Pointers)
            {
                largestSpaceForPointersLeft = Math.Max(largestSpaceForPointersLeft, pointer.SpaceLeft);
                largestSpaceForPointersRight = Math.Max(largestSpaceForPointersRight, pointer.SpaceRight);
            }

            // r is the strip left between the pointer margins, spanning the full height; the
            // background is drawn only inside it.
            Rectangle r = Rectangle.FromLTRB(p.Left + largestSpaceForPointersLeft, p.Top, p.Right - largestSpaceForPointersRight, p.Bottom);
            ((ISlidingScaleBackground)ScaleBackground).Draw(p, r);

            I_Display.SetClipEnds(p.Top, p.Bottom);
            I_Display.SetBoundsEnds(p.Top, p.Bottom);
            // Ticks grow from the left edge of the strip when the scale faces right, and from the
            // right edge otherwise.
            if (ScaleDisplay.Direction == SideDirection.Right)
            {
                I_Display.EdgeRef = r.Left; 
            }
            else
            {
                I_Display.EdgeRef = r.Right;
            }            
            // Generate runs before Draw, so the ticks match the current range and bounds.
            I_Display.Generate(p);
            I_Display.Draw(p);

            // Clearing the clip lets the pointers drawn below reach outside any region the scale
            // drawing left set.
            p.Graphics.ResetClip(); //Needed for slidingscale

            // Anti-aliasing is set here for the pointer drawing that follows.
            p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            foreach (PointerSlidingScale pointer in Pointers)
            {
                //Adapt to normalized angle and keep needle within bounds
                double angData = Math2.AngleNormalized(pointer.Value.AsDouble);
                // A normalized angle can fall one turn outside the current window, so it is
                // shifted by 360 to land inside it; with Min -50 and Max 50, a pointer at 350
                // exceeds 50 and is drawn at -10.
                if (angData > ScaleRange.Max)
                    angData -= 360;
                else if (angData < ScaleRange.Min)
                    angData += 360;

                //Draw relative the ScaleDisplay so that we get to use MidVisible for triangles on midtick etc
                ((IPointerSlidingScale)pointer).Draw(p, ScaleDisplay.ValueToPixels(angData));
            }
        }
        #endregion Painting

        #region Variables declaration

        /// <summary>
        /// The four sub-objects are created once in CreateObjects and are exposed through read-only
        /// properties, so callers change their settings but never replace them.
        /// </summary>
        private PointerSlidingScaleCollection m_Pointers;
        private SlidingScaleBackground m_ScaleBackground;
        private ScaleDisplayLinear m_ScaleDisplay;
        private Solvonex.Interfaces.IScaleDisplayLinear I_Display;
        private ScaleRangeLinear m_ScaleRange;

        #endregion Variables declaration
    }
}

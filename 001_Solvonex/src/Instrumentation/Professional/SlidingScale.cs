/*
 * Implements a vertical scale that keeps its visible range centered on the first pointer's value,
 * so the scale moves under that pointer rather than the pointer moving along it. The constructor
 * validates the license and calls DoCreate. CreateObjects builds the range, display, background
 * and pointer collection, links the display to the range and hooks pointer add and remove so each
 * pointer's value events are forwarded as the control's own. PropertyChangedHook recenters the
 * range on every property change and recomputes the auto size when the scale, pointers or font
 * change. Painting reserves side space for the pointers, draws the background and scale in the
 * remaining strip, then draws the pointers on top at their value's pixel position.
 */
namespace Solvonex.Instrumentation.Professional {
    using System;
    using System.Drawing;
    using Solvonex.Classes;
    using Solvonex.Interfaces;
    using Solvonex.Design;
    using Solvonex.Types;
    using Solvonex.Delegates;
    using System.Drawing.Design;
    using System.ComponentModel;

    public partial class SlidingScale : ControlBase {

        /// <summary>
        /// Pointers drawn on the scale; the first one supplies Value and therefore the center of
        /// the range.
        /// </summary>
        private PointerSlidingScaleCollection m_Pointers;
        private SlidingScaleBackground m_ScaleBackground;
        private ScaleDisplayLinear m_ScaleDisplay;
        /// <summary>
        /// The same object as m_ScaleDisplay seen through its interface, used for the range link,
        /// clip and bounds ends, edge reference, generation and drawing.
        /// </summary>
        private IScaleDisplayLinear I_Display;
        private ScaleRangeLinear m_ScaleRange;

        protected override PlugInStandard GetPlugIn() {
            return(new SlidingScaleEditorPlugIn());
        } //function: GetPlugIn

        protected override string GetPlugInTitle() {
            return("Sliding Scale");
        } //function: GetPlugInTitle

        public SlidingScale() {
            //Initialize the license object
            m_License = LicenseManager.Validate(typeof(SlidingScale), this);
            //Create the default Infos
            DoCreate();
        }// constructor

        /// <summary>
        /// Finalizer path passes false, the standard signal that managed objects must not be
        /// touched during cleanup.
        /// </summary>
        ~SlidingScale() {
            Dispose(false);
        }
        //deconstructor

        protected override void CreateObjects() {
            //create objects
            m_Pointers = new PointerSlidingScaleCollection(this);
            //
            m_ScaleBackground = new SlidingScaleBackground();
            // Registered with the base through AddSubClass; PropertyChangedHook later compares its
            // sender against these same instances.
            AddSubClass(ScaleBackground);
            //
            m_ScaleRange = new ScaleRangeLinear();
            AddSubClass(ScaleRange);
            //
            m_ScaleDisplay = new ScaleDisplayLinear();
            AddSubClass(ScaleDisplay);
            //
            I_Display = ScaleDisplay as IScaleDisplayLinear;
            // The display reads this range object and is switched to sliding mode; both must be in
            // place before any Generate call in CalculateAutoSize or DoPaint.
            I_Display.Range = m_ScaleRange;
            I_Display.SlidingScale = true;
            //
            m_Pointers.ObjectAdded += new AddRemoveObjectEventHandler(m_Pointers_ObjectAdded);
            m_Pointers.ObjectRemoved += new AddRemoveObjectEventHandler(m_Pointers_ObjectRemoved);
        } //function: CreateObjects

        protected override void SetComponentDefaults() {
            Pointers.Reset();
        } //function: SetComponentDefaults

        protected override void SetDefaults() {
            base.SetDefaults();
            TabStop = false;
            ScaleBackground.Color = Color.Empty;
            ScaleBackground.Style = SlidingScaleBackgroundStyle.Rectangle;
            // Span 100 with Min -50 gives a range of -50 to 50, the same centering
            // PropertyChangedHook applies when there is no value.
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
            ScaleDisplay.GeneratorStyle = ScaleGeneratorStyle.Fixed;
            ScaleDisplay.Direction = SideDirection.Left;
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
            ScaleDisplay.TextFormatting.PrecisionStyle = PrecisionStyle.Precision;
            ScaleDisplay.TextFormatting.UnitsText = "";
            ScaleDisplay.TextFormatting.Style = TextFormatDoubleStyle.Numerical;
            ScaleDisplay.TextFormatting.DateTimeFormat = "hh:mm:ss";
            ScaleDisplay.TickMinor.Alignment = AlignmentStyle.Center;
            ScaleDisplay.TickMinor.Length = 3;
            ScaleDisplay.TickMinor.Color = Color.Black;
            ScaleDisplay.TickMinor.Thickness = 1;
            ScaleDisplay.TickMid.Length = 5;
            ScaleDisplay.TickMid.Font = null;
            ScaleDisplay.TickMid.ForeColor = Color.Empty;
            ScaleDisplay.TickMid.TextVisible = true;
            ScaleDisplay.TickMid.TextMargin = 2;
            ScaleDisplay.TickMid.Alignment = AlignmentStyle.Center;
            ScaleDisplay.TickMid.Color = Color.Black;
            ScaleDisplay.TickMid.Thickness = 1;
            ScaleDisplay.TickMajor.Length = 7;
            ScaleDisplay.TickMajor.Font = null;
            ScaleDisplay.TickMajor.ForeColor = Color.Empty;
            ScaleDisplay.TickMajor.TextVisible = true;
            ScaleDisplay.TickMajor.TextMargin = 2;
            ScaleDisplay.TickMajor.Color = Color.Black;
            ScaleDisplay.TickMajor.Thickness = 1;
        } //function: SetDefaults

        public override void LoadingBegin() {
            base.LoadingBegin();
            // Clearing at load start means pointers read from serialized content replace the
            // current ones instead of being added after them.
            Pointers.Clear();
        } //function: LoadingBegin

        protected override Size GetDefaultSize() {
            // Narrow and tall, matching a vertical scale whose width is mostly scale depth plus
            // pointer space.
            return new Size(77, 208);
        } //function: GetDefaultSize

        /// <summary>
        /// Only the width is computed; the returned height of 0 leaves the height alone. The scale
        /// is generated on a temporary graphics context sized to the given inner height, so tick
        /// and label depth match the height the control will have.
        /// </summary>
        protected override Size CalculateAutoSize(int innerWidth, int innerHeight) {

            //first calculate the scaling on a graphics context
            var gr = CreateGraphics();
            var args = new PaintArgs(
                gr,
                InnerRectangle,
                Color.Empty
            );

            //update the set clip and set bounds functions
            I_Display.SetClipEnds(0, innerHeight);
            // Clip and bounds span 0 to innerHeight, so generation lays the ticks over the full
            // inner height instead of the current paint area.
            I_Display.SetBoundsEnds(0, innerHeight);

            //now generate the scaling on this graphcis context
            I_Display.Generate(args);

            //free up the resource
            gr.Dispose();

            //get pointer space to left
            int spaceLeft = 0;
            int spaceRight = 0;
            // Each side takes the widest pointer. For example, SpaceLeft 10 and 6 and SpaceRight 0
            // and 12, with MaxDepth 40, give a width of 40 + 10 + 12 = 62.
            foreach (IPointerSlidingScale p in Pointers) {
                spaceLeft = Math.Max(spaceLeft, p.SpaceLeft);
                spaceRight = Math.Max(spaceRight, p.SpaceRight);
            }

            //returned the autosized object
            return new Size(
                I_Display.MaxDepth + spaceLeft + spaceRight,
                0
            );

        } //function: CalculateAutoSize

        /// <summary>
        /// Runs for every property change. With Value 20 and Span 100, Min becomes 20 - 50 = -30,
        /// so the range -30 to 70 is centered on 20. With no pointer, Min becomes -50.
        /// </summary>
        protected override void PropertyChangedHook(object sender, string propertyName) {

            //keep the rage centered on the value
            if (Value != null) {
                ScaleRange.Min = Value.AsDouble - (ScaleRange.Span / 2);
            } else {
                ScaleRange.Min = (-ScaleRange.Span / 2);
            }

            //do an unexplained auto size
            if (sender == ScaleDisplay) {
                // Auto size is redone only for senders whose changes can alter scale depth or
                // pointer space: the display with its generators, ticks and text formatting, the
                // range, the pointer collection or any pointer, and the control's own Font.
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleDisplay.GeneratorAuto) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleDisplay.GeneratorFixed) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleDisplay.TickMid) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleDisplay.TickMajor) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleDisplay.TickMinor) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleDisplay.TextFormatting) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == ScaleRange) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender == Pointers) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if (sender is PointerSlidingScale) {
                DoAutoSize();
            }
            //do an unexplained auto size
            if ((sender == this) && (propertyName == "Font")) {
                DoAutoSize();
            }

            //call the base function
            base.PropertyChangedHook(sender, propertyName);
        } //function: PropertyChangedHook

        /// <summary>
        /// Found by name through the designer's ShouldSerialize convention; with no pointers there
        /// is no value and so nothing to write.
        /// </summary>
        private bool ShouldSerializeValue() {
            if (Value == null) {
                return (false);
            }
            return ((ISubClassBase)Value).ShouldSerialize();
        } //function: ShouldSerializeValue
        private void ResetValue() {
            if (Value != null) {
                ((ISubClassBase)Value).ResetToDefault();
            }
        } //function: ResetValue
        /// <summary>
        /// Hidden from code serialization; the value belongs to the first pointer, which is written
        /// as part of Pointers content.
        /// </summary>
        [CategoryAttribute("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ValueDouble Value {
            get {
                // Returns null when the collection is empty, so callers and PropertyChangedHook
                // must handle a missing value.
                if (Pointers.Count > 0) {
                    return (Pointers[0].Value);
                }
                return (null);
            }
            set {
                // Setting with no pointers is silently ignored, and the getter still returns null
                // afterwards.
                if (Pointers.Count > 0) {
                    Pointers[0].Value = value;
                }
            }
        } //property: Value

        private bool ShouldSerializePointers() {
            // The collection is written only when it holds at least one pointer.
            return (Pointers.Count > 0);
        } //function: ShouldSerializePointers
        private void ResetPointers() {
            Pointers.Reset();
        } //function: ResetPointers
        [CategoryAttribute("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public PointerSlidingScaleCollection Pointers {
            get { return m_Pointers; }
        } //property: Pointers

        private void m_Pointers_ObjectAdded(object sender, ObjectEventArgs e) {
            (e.Object as PointerSlidingScale).Value.Changing += new Solvonex.Delegates.ValueDoubleEventHandler(OnValueBeforeChange);
            (e.Object as PointerSlidingScale).Value.Changed += new Solvonex.Delegates.ValueDoubleEventHandler(OnValueChanged);
        } //procedure: m_Pointers_ObjectAdded

        /// <summary>
        /// Unsubscribing with new delegate instances works because delegate equality compares the
        /// target object and method.
        /// </summary>
        private void m_Pointers_ObjectRemoved(object sender, ObjectEventArgs e) {
            (e.Object as PointerSlidingScale).Value.Changing -= new Solvonex.Delegates.ValueDoubleEventHandler(OnValueBeforeChange);
            (e.Object as PointerSlidingScale).Value.Changed -= new Solvonex.Delegates.ValueDoubleEventHandler(OnValueChanged);
        } //procedure: m_Pointers_ObjectRemoved

        /// <summary>
        /// Forwards a pointer value's change with this control as sender and the pointer's original
        /// arguments unchanged.
        /// </summary>
        private void OnValueChanged(object sender, ValueDoubleEventArgs e) {
            if (m_ValueChanged != null) {
                m_ValueChanged(this, e);
            }
        } //procedure: OnValueChanged

        private void OnValueBeforeChange(object sender, ValueDoubleEventArgs e) {
            if (m_ValueBeforeChange != null) {
                m_ValueBeforeChange(this, e);
            }
        } //procedure: OnValueBeforeChange
        /// <summary>
        /// Each ShouldSerialize and Reset pair here hands the decision to the sub-object's own
        /// ISubClassBase state, so the sub-object alone decides whether it differs from its
        /// defaults.
        /// </summary>
        private bool ShouldSerializeScaleBackground() {
            return ((ISubClassBase)ScaleBackground).ShouldSerialize();
        } //function: shouldSerial
        private void ResetScaleBackground() {
            ((ISubClassBase)ScaleBackground).ResetToDefault();
        } //function: ResetScaleBackground
        [CategoryAttribute("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public SlidingScaleBackground ScaleBackground {
            get { return m_ScaleBackground; }
        } //function: ScaleBackground

        //sub property
        private bool ShouldSerializeScaleRange() {
            return ((ISubClassBase)ScaleRange).ShouldSerialize();
        } //function: shouldSerial
        private void ResetScaleRange() {
            ((ISubClassBase)ScaleRange).ResetToDefault();
        } //function: ResetScaleRange
        [CategoryAttribute("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ScaleRangeLinear ScaleRange {
            get { return m_ScaleRange; }
        } //function: ScaleRange

        private bool ShouldSerializeScaleDisplay() {
            return ((ISubClassBase)ScaleDisplay).ShouldSerialize();
        } //function: ShouldSerializeScaleDisplay
        private void ResetScaleDisplay() {
            ((ISubClassBase)ScaleDisplay).ResetToDefault();
        } //function: ResetScaleDisplay
        [CategoryAttribute("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ScaleDisplayLinear ScaleDisplay {
            get { return m_ScaleDisplay; }
        } //function: ScaleDisplay

        /// <summary>
        /// Painting order matters: the background and scale are drawn first and the pointers last,
        /// so the pointers sit on top. The scale must be generated before ValueToPixels maps
        /// pointer values to positions.
        /// </summary>
        protected override void DoPaint(PaintArgs p) {

            //get the space alocated for the outside pointers
            int leftSpace = 0;
            // Pointer space is reserved as in CalculateAutoSize. With Left 0, Right 77, left space
            // 10 and right space 12, the strip for the background and scale runs from x 10 to x
            // 65.
            int rightSpace = 0;
            foreach (IPointerSlidingScale item in Pointers) {
                leftSpace = Math.Max(leftSpace, item.SpaceLeft);
                rightSpace = Math.Max(rightSpace, item.SpaceRight);
            }

            //create the inner rectangle
            var rr = Rectangle.FromLTRB(p.Left + leftSpace, p.Top, p.Right - rightSpace, p.Bottom);

            //draw the background
            ((ISlidingScaleBackground)ScaleBackground).Draw(p, rr);

            //update the set clip and set bounds functions
            I_Display.SetClipEnds(p.Top, p.Bottom);
            // Clip and bounds follow the paint area's top and bottom, so ticks spread over the
            // area actually being drawn.
            I_Display.SetBoundsEnds(p.Top, p.Bottom);

            //set direction
            if (ScaleDisplay.Direction == SideDirection.Right) {
                // The scale grows from the inner rectangle's edge opposite its direction, so it
                // stays inside the strip and the reserved pointer space stays outside it.
                I_Display.EdgeRef = rr.Left;
            } else {
                I_Display.EdgeRef = rr.Right;
            }//set direction

            //generate the tick and labels
            I_Display.Generate(p);

            //draw them
            I_Display.Draw(p);

            //ready for smooth lines
            p.Graphics.ResetClip();
            // Clears any clip on the graphics so pointer drawing, which can reach into the side
            // spaces, is not limited by it; antialiasing smooths the pointer shapes.
            p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            //draw the pointers
            foreach (PointerSlidingScale item in Pointers) {
                ((IPointerSlidingScale)item).Draw(p, ScaleDisplay.ValueToPixels(item.Value.AsDouble));
            }

        } //function: DoPaint
    }//class: SlidingScale
}//namespace: Solvonex.Instrumentation.Professional

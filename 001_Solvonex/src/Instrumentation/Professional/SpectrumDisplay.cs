/*
 * Implements a spectrum-style bar display control: a row of vertical bars, each filled from the
 * scale minimum up to its own value, with an optional peak marker line. Bars sets count, width,
 * gap and colour, Peaks sets marker visibility, colour and decay, and ScaleRange maps values to
 * pixels. The per-bar values live in a collection that is rebuilt whenever the bar count changes.
 * Outside design mode a System.Timers.Timer drives peak decay and then asks for a repaint. Callers
 * set values through the indexer, e.g. display[3].Value.
 */
#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using Solvonex;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional
{
    #region SpectrumDisplay

    [Designer(typeof(Solvonex.Design.SpectrumDisplayDesigner))]
    [LicenseProvider(typeof(SolvonexLicenseProviderPro))]
    [Description("SpectrumDisplay")]
    [DefaultEvent("Click")]
    [DefaultProperty("Name")]
    [DesignerCategory("code")]
    [ToolboxBitmap(typeof(ToolboxBitmaps.Access), "SpectrumDisplay.bmp")]
    public class SpectrumDisplay : ControlBase
    {
        #region Declarations

        /// <summary>
        /// Drives peak decay; PropertyChangedHook keeps its Enabled and Interval in step with
        /// Peaks.DecayEnabled and Peaks.DecayInterval.
        /// </summary>
        private System.Timers.Timer m_Timer;
        private SpectrumDisplayBars m_Bars;
        private SpectrumDisplayPeaks m_Peaks;
        private ScaleRangeLinear m_ScaleRange;
        /// <summary>
        /// One SpectrumDisplayBar per bar, with indexes 0 to Bars.Count - 1 once RegenerateArray
        /// has run.
        /// </summary>
        private SpectrumDisplayBarCollection m_Items;

        #endregion Declarations

        #region PlugIn

        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.SpectrumDisplayEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Spectrum Display";
        }

        #endregion PlugIn

        #region Constructors and destructor

        public SpectrumDisplay()
        {
            // Setup the license before doing anything else
            m_License = System.ComponentModel.LicenseManager.Validate(typeof(SpectrumDisplay), this);
            base.DoCreate();
        }

        ~SpectrumDisplay()
        {
            this.Dispose(false);
        }

        #endregion Constructors and destructor

        #region Public and protected methods

        #region Useful Methods

        /// <summary>
        /// Stops and releases the timer only on an explicit dispose; the finalizer's Dispose(false)
        /// skips it. Nulling the field makes a repeated call skip it too.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && m_Timer != null)
            {
                m_Timer.Enabled = false;
                m_Timer.Dispose();
                m_Timer = null;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Bars, Peaks and ScaleRange are registered with AddSubClass, and PropertyChangedHook
        /// compares its sender against these same instances. The bar collection starts empty and
        /// the timer stays unconfigured until SetDefaults.
        /// </summary>
        protected override void CreateObjects()
        {
            m_Bars = new SpectrumDisplayBars();
            AddSubClass(Bars);

            m_Peaks = new SpectrumDisplayPeaks();
            AddSubClass(Peaks);

            m_ScaleRange = new ScaleRangeLinear();
            AddSubClass(ScaleRange);

            m_Items = new SpectrumDisplayBarCollection(this);
            m_Timer = new System.Timers.Timer();
        }

        /// <summary>
        /// Gives each bar a random value in [0, 75); this[i] requires m_Items to already hold at
        /// least Bars.Count bars.
        /// </summary>
        protected override void SetComponentDefaults()
        {
            Random rand = new Random();
            for (int i = 0; i < Bars.Count; i++)
            {
                this[i].Value = rand.NextDouble() * 75;
            }
        }

        protected override void Loaded()
        {
            RegenerateArray();
        }

        /// <summary>
        /// The default layout is 32 bars of width 5 with 1-pixel gaps, which RequiredWidth puts at
        /// 191 pixels; decay waits 750 ms and ticks every 20 ms. The timer is subscribed and
        /// started here, and the closing RegenerateArray builds the bar collection for the final
        /// Count.
        /// </summary>
        protected override void SetDefaults()
        {
            base.SetDefaults();

            Border.Style = BorderStyleControl.Bevel;
            BackColor = System.Drawing.Color.Black;

            Bars.Count = 32;
            Bars.Width = 5;
            Bars.Spacing = 1;
            Bars.Color = Color.DodgerBlue;

            Peaks.Show = true;
            Peaks.Color = Color.White;
            Peaks.DecayEnabled = true;
            Peaks.DecayInitialDelay = 750;
            Peaks.DecayInterval = 20;

            ScaleRange.Min = 0.0;
            ScaleRange.Span = 100.0;
            ScaleRange.Reverse = false;

            m_Timer.Elapsed += new System.Timers.ElapsedEventHandler(TimerElapsed);
            m_Timer.Enabled = true;
            m_Timer.Interval = 20;

            RegenerateArray();
        }

        /// <summary>
        /// Returns the default size of the control.
        /// </summary>
        /// <returns>Size</returns>
        protected override Size GetDefaultSize()
        {
            return new Size(195, 96);
        }

        protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
            return new Size(Bars.RequiredWidth, 0);
        }

        /// <summary>
        /// Fits the bar width to the available inner width, keeping Spacing and Count. Example:
        /// innerWidth 200, Spacing 1 and 32 bars gives 201 / 32 = 6 by integer division, so Width
        /// becomes 5 and 191 pixels are used; DoPaint centres the leftover. Zero bars return early
        /// to avoid dividing by zero.
        /// </summary>
        protected override void ManualSizeFixup(int innerWidth, int innerHeight)
        {
            if (Bars.Count == 0)
            {
                return;
            }
            Bars.Width = (innerWidth + Bars.Spacing) / Bars.Count - Bars.Spacing;
        }

        /// <summary>
        /// A Count change rebuilds the bar collection, a Color change recolours every existing bar,
        /// and the decay settings are copied onto the timer. Any Bars change re-runs auto-sizing
        /// before the base hook sees the notification.
        /// </summary>
        protected override void PropertyChangedHook(object sender, String propertyName)
        {
            if (sender == Bars && propertyName == "Count")
            {
                RegenerateArray();
            }

            if (sender == Peaks && propertyName == "DecayEnabled")
            {
                m_Timer.Enabled = Peaks.DecayEnabled;
            }

            if (sender == Peaks && propertyName == "DecayInterval")
            {
                m_Timer.Interval = Peaks.DecayInterval;
            }

            if (sender == Bars && propertyName == "Color")
            {
                for (int i = 0; i < Bars.Count; i++)
                {
                    this[i].Color = Bars.Color;
                }
            }

            // Bars did a property change
            if (sender == Bars)
            {
                base.DoAutoSize();
            }

            base.PropertyChangedHook(sender, propertyName);
        }

        /// <summary>
        /// Discards all bars and creates Bars.Count new ones in Bars.Color, so their values and
        /// peaks start afresh. At design time each new bar gets a random value in [Min, Min + 0.75
        /// * Span), e.g. [0, 75) for the default range.
        /// </summary>
        protected void RegenerateArray()
        {
            Random rand = new Random();
            m_Items.Clear();
            for (int i = 0; i < Bars.Count; i++)
            {
                m_Items.Add(new SpectrumDisplayBar());
                m_Items[i].Color = Bars.Color;
                if (Designing)
                {
                    m_Items[i].Value = rand.NextDouble() * ScaleRange.Span * 0.75 + ScaleRange.Min;
                }
            }
        }

        #endregion Useful Methods

        #region Bars

        private bool ShouldSerializeBars()
        {
            return this.Bars.ShouldSerialize();
        }

        private void ResetBars()
        {
            this.Bars.ResetToDefault();
        }
        /// <summary>
        /// Provides access to the bar specific configuration properties.
        /// </summary>
        [Category("Solvonex"), Description("Bar configuration properties"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public SpectrumDisplayBars Bars
        {
            get
            {
                return m_Bars;
            }
        }

        #endregion Bars

        #region Peaks

        private bool ShouldSerializePeaks()
        {
            return this.Peaks.ShouldSerialize();
        }

        private void ResetPeaks()
        {
            this.Peaks.ResetToDefault();
        }
        /// <summary>
        /// Provides access to the Peaks specific configuration properties.
        /// </summary>
        [Category("Solvonex"), Description("Peaks configuration properties"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public SpectrumDisplayPeaks Peaks
        {
            get
            {
                return m_Peaks;
            }
        }

        #endregion Peaks

        #region ScaleRange

        private bool ShouldSerializeScaleRange()
        {
            return this.ScaleRange.ShouldSerialize();
        }

        private void ResetScaleRange()
        {
            this.ScaleRange.ResetToDefault();
        }

        /// <summary>
        /// Provides access to the scale range configuration properties.
        /// </summary>
        [Category("Solvonex"), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ScaleRangeLinear ScaleRange
        {
            get
            {
                return m_ScaleRange;
            }
        }

        #endregion ScaleRange

        #region ValueArray

        /// <summary>
        /// Provides access to the bars by index.
        /// </summary>
        /// <param name="Index">The index of the bar.</param>
        /// <returns>SpectrumDisplayBar</returns>
        [Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public SpectrumDisplayBar this[int Index]
        {
            get
            {
                return m_Items[Index];
            }
        }
        #endregion ValueArray

        #region Timer

        /// <summary>
        /// Skipped at design time. Each tick lowers every bar's peak by one hundredth of the scale
        /// span once its delay has passed. With Span 100 and a 20 ms interval, that is 1 unit per
        /// tick or 50 units per second. No SynchronizingObject is set, so Elapsed is raised on a
        /// thread-pool thread, and the handler ends by requesting a repaint through CodeInvalidate.
        /// </summary>
        private void TimerElapsed(Object sender, System.Timers.ElapsedEventArgs e)
        {
            if (Designing)
            {
                return;
            }

            double decayValue = ScaleRange.Span / 100.0;
            for (int i = 0; i < Bars.Count; i++)
            {
                this[i].DoDecay(Peaks.DecayInitialDelay, decayValue);
            }
            base.CodeInvalidate(this);
        }

        #endregion Timer

        #region Methods

        /// <summary>
        /// Resets all values to Zero.
        /// </summary>
        public void Reset()
        {
            for (int i = 0; i < Bars.Count; i++)
            {
                this[i].Reset();
            }
        }

        #endregion Methods

        #endregion Public and protected methods

        #region Event Handlers

        protected override void DoPaint(PaintArgs p)
        {
            IScaleRangeLinear range = this.ScaleRange;
            // Bounds the scale to the paint area's bottom and top before any value is converted to
            // pixels.
            range.SetBounds(p.Bottom, p.Top);

            int requiredWidth = Bars.RequiredWidth;
            // Half of the spare width goes on each side to centre the bars; e.g. a width of 200
            // with RequiredWidth 191 gives an offset of 4.
            int startXDelta = (p.Width - requiredWidth) / 2;

            for (int i = 0; i < Bars.Count; i++)
            {
                int x = p.Left + startXDelta + i * (Bars.Width + Bars.Spacing);
                int y = range.ValueToPixels(this[i].Value);
                int xPaint = x + Bars.Width;
                int bottom = range.ValueToPixels(ScaleRange.Min, true);

                // Paint lower to higher
                if (y > bottom)
                {
                    Math2.Switch(ref bottom, ref y);
                }

                // Spans from the smaller y to the larger one. Empty rectangles, e.g. a value at
                // Min or a bar width below 1, are not filled.
                Rectangle r = new Rectangle(x, y, xPaint - x, bottom - y);
                if (r.Width > 0 && r.Height > 0)
                {
                    p.Graphics.FillRectangle(p.Graphics.Brush(this[i].Color), r);
                }

                if (Peaks.Show)
                {
                    // The marker line covers the bar's pixel columns x to x + Width - 1 at the
                    // height of Peak.
                    y = range.ValueToPixels(this[i].Peak, true);
                    p.Graphics.DrawLine(p.Graphics.Pen(Peaks.Color), x, y, xPaint - 1, y);
                }
            }
        }



        #endregion Event Handlers
    }

    #endregion Spectrum
}

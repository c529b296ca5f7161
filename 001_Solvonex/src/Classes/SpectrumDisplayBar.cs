/*
 * Holds the state of one bar in a spectrum display: its current Value, the highest Peak reached,
 * and the time that Peak was last raised. Raising Value above Peak lifts Peak and restamps the
 * time. The owning display calls DoDecay on each timer tick, which lowers Peak only after the
 * given delay has passed since that stamp, and never below Value. Reset zeroes both and restarts
 * the delay.
 */
#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Drawing;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Drawing;
using Solvonex.Types;
using Solvonex.Classes;

namespace Solvonex.Classes
{
    #region SpectrumDisplayBar

    public class SpectrumDisplayBar : SubClassBase
    {
        #region Declarations

        private double m_Value;
        private double m_Peak;

        /// <summary>
        /// Time Peak was last raised by the Value setter or by Reset; DoDecay measures its initial
        /// delay from here. It holds DateTime.MinValue until one of those runs, so decay can begin
        /// at once.
        /// </summary>
        private DateTime m_LastUpdate;

        #endregion Declarations

        #region Constructors and destructor

        public SpectrumDisplayBar()
        {
            base.DoCreate();
        }

        #endregion Constructors and destructor

        #region Useful Methods

        protected override void CreateObjects()
        {
            base.CreateObjects();


            Value = 0.0;
            Peak = 0.0;
        }

        #endregion Useful Methods

        #region Value

        /// <summary>
        /// ShouldSerializeValue and ResetValue follow the component-model naming pattern the
        /// designer finds by reflection, to decide whether Value is written out and to reset it.
        /// Both defer to the base class bookkeeping keyed by the property name.
        /// </summary>
        private bool ShouldSerializeValue()
        {
            return base.PropertyShouldSerialize("Value");
        }

        private void ResetValue()
        {
            base.PropertyReset("Value");

        }
        /// <summary>
        /// Gets or sets the current value.
        /// </summary>
        /// <value>double</value>
        [Description(""), Category("Solvonex")]
        public double Value
        {
            get
            {
                return m_Value;
            }
            set
            {
                // Called on every set, even an unchanged one, before the comparison; the change
                // notification below fires only when the stored value actually differs.
                base.PropertyUpdateDefault("Value", value);
                if (Value != value)
                {
                    m_Value = value;

                    base.DoPropertyChange(this, "Value");
                }

                // Checked on every set, so a new high drags Peak up through its setter, raising
                // its own notification, and restamps the decay time; a falling Value leaves Peak
                // where it was. Example: Peak 40 and Value set to 55 gives Peak 55; Value then set
                // to 30 leaves Peak at 55.
                if (m_Value > this.Peak)
                {
                    this.Peak = this.Value;
                    this.m_LastUpdate = DateTime.Now;
                }
            }
        }
        #endregion Value

        #region Peak

        private bool ShouldSerializePeak()
        {
            return base.PropertyShouldSerialize("Peak");
        }

        private void ResetPeak()
        {
            base.PropertyReset("Peak");

        }
        /// <summary>
        /// Gets or sets the peak value.
        /// </summary>
        /// <value>double</value>
        [Category("Solvonex"), Description("")]
        public double Peak
        {
            get
            {
                return m_Peak;
            }
            set
            {
                base.PropertyUpdateDefault("Peak", value);
                if (Peak != value)
                {
                    m_Peak = value;

                    base.DoPropertyChange(this, "Peak");
                }
            }
        }


        #endregion Peak

        #region Color

        private bool ShouldSerializeColor()
        {
            return base.PropertyShouldSerialize("Color");
        }

        private void ResetColor()
        {
            base.PropertyReset("Color");
        }

        /// <summary>
        /// Gets or sets the bar color.
        /// </summary>
        /// <value>Color</value>
        [Category("Solvonex"), Description("")]
        public Color Color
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
        #endregion Color

        #region Methods

        /// <summary>
        /// Reduce the indicator Peak a small amount.  This is called by the parent every timer interval.
        /// </summary>
        public void DoDecay(int initialDelay, double decayValue)
        {
            // Nothing to do while the peak marker sits on the bar top. Otherwise Peak drops by
            // decayValue only once initialDelay milliseconds have passed since the last raise, and
            // is then clamped to Value. Example: Value 20, Peak 20.5 and decayValue 1 gives 19.5,
            // clamped back to 20. These writes go to m_Peak directly, so no property-change
            // notification is raised.
            if (m_Peak == m_Value)
            {
                return;
            }

            if (DateTime.Now > this.m_LastUpdate + TimeSpan.FromMilliseconds(initialDelay))
            {
                m_Peak -= decayValue;
            }

            if (m_Peak < m_Value)
            {
                m_Peak = m_Value;
            }
        }

        /// <summary>
        /// Resets all values to Zero.
        /// </summary>
        public void Reset()
        {
            Value = 0.0;
            Peak = 0.0;
            m_LastUpdate = DateTime.Now;
        }

        #endregion Methods
    }

    #endregion SpectrumDisplayBar
}

/*
 * Holds the layout shared by every bar of a spectrum display: how many bars there are, how wide
 * each is, the gap between them and their colour. From these it derives the total width the bars
 * occupy. Each setter records the value with the base class and raises a change notification only
 * when the value differs, which the owning display uses to rebuild its bars or resize itself. The
 * designer edits these settings through their own editor plug-in.
 */
#pragma warning disable 1591

using System.ComponentModel;
using System.Drawing;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Drawing;
using Solvonex.Types;
using Solvonex.Classes;

namespace Solvonex.Classes
{
    /// <summary>
    /// Provides a repository of specific color and size properties for bars with a spectrum display.
    /// </summary>
    [Description("")]
    [DefaultProperty("Count")]
    public sealed class SpectrumDisplayBars : SubClassBase
    {
        #region Declarations

        /// <summary>
        /// Number of bars; RequiredWidth treats zero as an empty display.
        /// </summary>
        private int m_Count;
        /// <summary>
        /// Width of one bar in pixels; the owning display's manual sizing can overwrite it.
        /// </summary>
        private int m_Width;
        /// <summary>
        /// Gap in pixels between neighbouring bars; no gap is counted before the first bar or after
        /// the last.
        /// </summary>
        private int m_Spacing;

        #endregion Declarations

        #region PlugIn

        /// <summary>
        /// Supplies the editor plug-in and its title for this settings object.
        /// </summary>
        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.SpectrumDisplayBarsEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Spectrum Display Bars";
        }

        #endregion Plugin

        #region Constructors and destructor

        /// <summary>
        /// Constructor.
        /// </summary>
        public SpectrumDisplayBars()
        {
            base.DoCreate();
        }

        #endregion Constructors and destructor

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
        [Description("")]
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

        #region Count

        /// <summary>
        /// ShouldSerializeCount and ResetCount are found by the component model by name and defer
        /// to the base class's per-property bookkeeping; Width, Spacing and Color use the same
        /// pair.
        /// </summary>
        private bool ShouldSerializeCount()
        {
            return base.PropertyShouldSerialize("Count");
        }

        private void ResetCount()
        {
            base.PropertyReset("Count");

        }
        /// <summary>
        /// Gets or sets the Count value, this is the number of bars.
        /// </summary>
        /// <value>int</value>
        [Description(""), RefreshProperties(RefreshProperties.All)]
        public int Count
        {
            get
            {
                return m_Count;
            }
            set
            {
                // Called before the comparison on every set. RefreshProperties.All makes a
                // property grid re-query every property after Count changes.
                base.PropertyUpdateDefault("Count", value);
                if (Count != value)
                {
                    m_Count = value;

                    base.DoPropertyChange(this, "Count");
                }
            }
        }

        #endregion Count

        #region Width

        private bool ShouldSerializeWidth()
        {
            return base.PropertyShouldSerialize("Width");
        }

        private void ResetWidth()
        {
            base.PropertyReset("Width");

        }
        /// <summary>
        /// Gets or sets the Width value, this is the width of each bar.
        /// </summary>
        /// <value>int</value>
        [Description(""), RefreshProperties(RefreshProperties.All)]
        public int Width
        {
            get
            {
                return m_Width;
            }
            set
            {
                base.PropertyUpdateDefault("Width", value);
                if (Width != value)
                {
                    m_Width = value;

                    base.DoPropertyChange(this, "Width");
                }
            }
        }

        #region Spacing

        private bool ShouldSerializeSpacing()
        {
            return base.PropertyShouldSerialize("Spacing");
        }

        private void ResetSpacing()
        {
            base.PropertyReset("Spacing");

        }
        /// <summary>
        /// Gets or sets the Spacing value, this is the space between each bar.
        /// </summary>
        /// <value>int</value>
        [Description(""), RefreshProperties(RefreshProperties.All)]
        public int Spacing
        {
            get
            {
                return m_Spacing;
            }
            set
            {
                base.PropertyUpdateDefault("Spacing", value);
                if (Spacing != value)
                {
                    m_Spacing = value;

                    base.DoPropertyChange(this, "Spacing");
                }
            }
        }

        /// <summary>
        /// Total pixel width taken by all bars: Count widths plus one gap between each neighbouring
        /// pair. Example: 32 bars of width 5 with spacing 1 give 32 * 6 - 1 = 191. Zero bars return
        /// 0 rather than the formula's -Spacing.
        /// </summary>
        public int RequiredWidth
        {
            get
            {
                if (Count == 0)
                {
                    return 0;
                }

                return Count * (Width + Spacing) - Spacing;
            }
        }

        #endregion Spacing

        #endregion Width
    }
}

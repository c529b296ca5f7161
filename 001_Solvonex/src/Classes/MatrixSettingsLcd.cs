/*
 * Holds the row and column counts, cell spacings and spacing-show flags of an LCD-style character
 * matrix. Every property setter first hands the new value to PropertyUpdateDefault, then stores it
 * and raises DoPropertyChange only when it differs from the current value, so assigning the same
 * value twice raises no change. GetCellCount combines the counts and spacings with a character
 * size to give overall dimensions. GetPlugIn supplies MatrixSettingsLcdEditorPlugIn, whose
 * controls carry PropertyName strings equal to these property names, so renaming a property means
 * changing those strings too.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.ComponentModel;

namespace Solvonex.Classes
{
    /// <summary>
    /// Defines the LCD matrix characteristics.
    /// </summary>
    [Description("Defines the LCD matrix characteristics.")]
    public class MatrixSettingsLcd : SubClassBase
    {
        #region Constructors
        /// <summary>
        /// Initializes a new instance of the MatrixSettingsLcd object.
        /// </summary>
        public MatrixSettingsLcd()
        {
            DoCreate(); 
        }
        #endregion

        #region Properties
        /// <summary>
        /// Counts of character cells across and down that GetCellCount multiplies by.
        /// </summary>
        int m_ColCount;
        int m_RowCount;

        /// <summary>
        /// Gaps between neighbouring cells; GetCellCount adds one gap per cell and then removes the
        /// last one, so the gaps only sit between cells.
        /// </summary>
        int m_ColCellSpacing;
        int m_RowCellSpacing;

        /// <summary>
        /// Only stored and reported through the setters here; GetCellCount ignores them, so hiding
        /// the spacing does not change the computed size.
        /// </summary>
        bool m_ColCellSpacingShow;
        bool m_RowCellSpacingShow;

        /// <summary>
        /// Gets the number of rows to display.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
        public Int32 RowCount { get { return m_RowCount; } set { PropertyUpdateDefault("RowCount", value); if (RowCount != value) { m_RowCount = value; DoPropertyChange(this, "RowCount"); } } }
        /// <summary>
        /// TypeDescriptor finds ShouldSerialize&lt;Name&gt; and Reset&lt;Name&gt; by naming
        /// convention, even when private, so these names must track the property name exactly; both
        /// defer to the base class by the same string key.
        /// </summary>
        private Boolean ShouldSerializeRowCount() { return PropertyShouldSerialize("RowCount"); }
        private void ResetRowCount() { PropertyReset("RowCount"); }

        /// <summary>
        /// Gets the space between each row.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
        public Int32 RowCellSpacing { get { return m_RowCellSpacing; } set { PropertyUpdateDefault("RowCellSpacing", value); if (RowCellSpacing != value) { m_RowCellSpacing = value; DoPropertyChange(this, "RowCellSpacing"); } } }
        private Boolean ShouldSerializeRowCellSpacing() { return PropertyShouldSerialize("RowCellSpacing"); }
        private void ResetRowCellSpacing() { PropertyReset("RowCellSpacing"); }

        /// <summary>
        /// Gets if the row cell spacing should be shown.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
        public Boolean RowCellSpacingShow { get { return m_RowCellSpacingShow; } set { PropertyUpdateDefault("RowCellSpacingShow", value); if (RowCellSpacingShow != value) { m_RowCellSpacingShow = value; DoPropertyChange(this, "RowCellSpacingShow"); } } }
        private Boolean ShouldSerializeRowCellSpacingShow() { return PropertyShouldSerialize("RowCellSpacingShow"); }
        private void ResetRowCellSpacingShow() { PropertyReset("RowCellSpacingShow"); }

        /// <summary>
        /// Gets the number of columns to display.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
        public Int32 ColCount { get { return m_ColCount; } set { PropertyUpdateDefault("ColCount", value); if (ColCount != value) { m_ColCount = value; DoPropertyChange(this, "ColCount"); } } }
        private Boolean ShouldSerializeColCount() { return PropertyShouldSerialize("ColCount"); }
        private void ResetColCount() { PropertyReset("ColCount"); }

        /// <summary>
        /// Gets the space between each column.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
        public Int32 ColCellSpacing { get { return m_ColCellSpacing; } set { PropertyUpdateDefault("ColCellSpacing", value); if (ColCellSpacing != value) { m_ColCellSpacing = value; DoPropertyChange(this, "ColCellSpacing"); } } }
        private Boolean ShouldSerializeColCellSpacing() { return PropertyShouldSerialize("ColCellSpacing"); }
        private void ResetColCellSpacing() { PropertyReset("ColCellSpacing"); }

        /// <summary>
        /// Gets if the col cell spacing should be shown.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
        public Boolean ColCellSpacingShow { get { return m_ColCellSpacingShow; } set { PropertyUpdateDefault("ColCellSpacingShow", value); if (ColCellSpacingShow != value) { m_ColCellSpacingShow = value; DoPropertyChange(this, "ColCellSpacingShow"); } } }
        private Boolean ShouldSerializeColCellSpacingShow() { return PropertyShouldSerialize("ColCellSpacingShow"); }
        private void ResetColCellSpacingShow() { PropertyReset("ColCellSpacingShow"); }
        #endregion

        #region Functions

        /// <summary>
        /// Gets the cell count.
        /// </summary>
        [Description("")]
        public Size GetCellCount(Size characterSetSize)
        {
            Size result = new Size();
            // Example: character width 5, ColCellSpacing 1 and ColCount 16 give (5 + 1) * 16 - 1 =
            // 95, since 16 cells have only 15 gaps; with ColCount 0 the result is minus the
            // spacing, here -1.
            result.Width = (characterSetSize.Width + ColCellSpacing) * ColCount - ColCellSpacing;
            // Same rule downward: character height 7, RowCellSpacing 1 and RowCount 2 give (7 + 1)
            // * 2 - 1 = 15.
            result.Height = (characterSetSize.Height + RowCellSpacing) * RowCount - RowCellSpacing;
            return result;
        }

        #endregion

        #region Overrides

        /// <summary>
        /// Each call returns a new panel instance rather than a shared one.
        /// </summary>
        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.MatrixSettingsLcdEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Matrix Settings";
        }
        #endregion
    }
}

using System;
using System.ComponentModel;

namespace Solvonex.Classes 
{
	/// <summary>
    /// The TMatrixSettingsView stores all the data required to layout a group of bitmaps as a matrix, except the row/column counts.
	/// The reason why the row/column counts are not part of this class as a little different from the other classes, is that
	/// you usually set them in one go.  While the other properties are usually set once and forget about.  Great for setting
	/// properties in the designer, not so great at runtime.  So the TMatrixSettingsFull class was derived to store all the
	/// data required to layout a group of bitmaps as a matrix.
    /// </summary>
    [DefaultProperty("RowHeight")]
    [Description("Controls the Matrix Settings View layout properties.")]
    public class MatrixSettingsView : SubClassBase
    {
		/// <summary>
		/// Row and column counts live in MatrixSettingsFull; this class holds only sizes and
		/// spacing.
		/// </summary>
		private int m_RowHeight;
		private int m_ColWidth;
		private int m_RowSpacing;
		private int m_ColSpacing;

		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.MatrixSettingsViewEditorPlugIn();
		}

        /// <summary>
        /// Returns the plugin's title.
        /// </summary>
        /// <returns>String Value</returns>
        protected override string GetPlugInTitle()
        {
            // This title is the same one the derived class returns, so both editor pages show the
            // same name.
            return "Matrix Settings";
        }


		// Constructor
		public MatrixSettingsView()
			:base()
		{
			// Every property setter funnels through PropertyUpdateDefault and DoPropertyChange, so
			// DoCreate's setup must be in place before any property is assigned.
			DoCreate();
		}

		#region RowHeight

        /// <summary>
        /// The designer finds these private ShouldSerialize and Reset pairs by name, so they must
        /// stay spelled to match the property they serve.
        /// </summary>
        private bool ShouldSerializeRowHeight()
        {
            return PropertyShouldSerialize("RowHeight");
        }

        private void ResetRowHeight()
        {
            PropertyReset("RowHeight");
        }

        /// <summary>
        /// Specifies the row height.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
		public int RowHeight
		{
			get { return m_RowHeight; }
			set 
			{
                // The row and spacing setters take any int, with no range check, so zero and
                // negative values are stored as given.
                PropertyUpdateDefault("RowHeight", value);
				// Comparing through the getter and skipping equal values means DoPropertyChange
				// fires only on a real change, never for a repeated assignment.
				if (RowHeight != value)
				{
					m_RowHeight = value;
                    DoPropertyChange(this, "RowHeight");
				}
			}
		}
		#endregion

		#region ColWidth

        private bool ShouldSerializeColWidth()
        {
            return PropertyShouldSerialize("ColWidth");
        }

        private void ResetColWidth()
        {
            PropertyReset("ColWidth");
        }

        /// <summary>
        /// Specifies the col width.
        /// </summary>
        [Description("")]
        [Category("Solvonex")]
		public int ColWidth
		{
			get { return m_ColWidth; }
			set 
			{
                PropertyUpdateDefault("ColWidth", value);
				if (ColWidth != value)
				{
					m_ColWidth = value;
                    DoPropertyChange(this, "ColWidth");
				}
			}
		}
		#endregion

		#region RowSpacing

        private bool ShouldSerializeRowSpacing()
        {
            return PropertyShouldSerialize("RowSpacing");
        }

        private void ResetRowSpacing()
        {
            PropertyReset("RowSpacing");
        }

        /// <summary>
        /// Specifies the spacing between rows.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public int RowSpacing
		{
			get { return m_RowSpacing; }
			set 
			{
                PropertyUpdateDefault("RowSpacing", value);
				if (RowSpacing != value)
				{
					m_RowSpacing = value;
                    DoPropertyChange(this, "RowSpacing");
				}
			}
		}
		#endregion

		#region ColSpacing

        private bool ShouldSerializeColSpacing()
        {
            return PropertyShouldSerialize("ColSpacing");
        }

        private void ResetColSpacing()
        {
            PropertyReset("ColSpacing");
        }

        /// <summary>
        /// Specifies the spacing between colums.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public int ColSpacing
		{
			get { return m_ColSpacing; }
			set 
			{
                PropertyUpdateDefault("ColSpacing", value);
				if (ColSpacing != value)
				{
					m_ColSpacing = value;
                    DoPropertyChange(this, "ColSpacing");
				}
			}
		}
		#endregion
	}

	//
	// ********* Matrix Settings Full **********
	//
	/// <summary>
	/// The TMatrixSettingsFull stores all the data required to layout a group of bitmaps as a matrix.  See TMatrixSettingsView
	/// as to why the row/column counts aren't part of that class.  Ultimately so they are not the first properties displayed
	/// in the designer.  TMatrixSettingsFull stores all the data required to layout a group of bitmaps as a matrix.
	/// </summary>
    [Description("Controls the Matrix Settings Full layout properties.")]
    [DefaultProperty("ColCount")]
    public sealed class MatrixSettingsFull : Solvonex.Classes.MatrixSettingsView
	{
		private int m_ColCount;
		private int m_RowCount;

		// The values are stored so that the ValueChange method can have the reference back to the old values.
		private int m_PreviousColCount;
		private int m_PreviousRowCount;

        /// <summary>
        /// Overrides the base choice so this class gets the editor page that also shows the row and
        /// column counts.
        /// </summary>
        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.MatrixSettingsFullEditorPlugIn();
        }

        /// <summary>
        /// Returns the plugin's title.
        /// </summary>
        /// <returns>String Value</returns>
        protected override string GetPlugInTitle()
        {
            return "Matrix Settings";
        }

		// Constructor
        public MatrixSettingsFull()
            : base()
		{
			// DoCreate is called here and again in the base constructor, so anything it sets up
			// must tolerate a second call on the same object.
			DoCreate();
		}

		#region RowCount

        private bool ShouldSerializeRowCount()
        {
            return PropertyShouldSerialize("RowCount");
        }

        private void ResetRowCount()
        {
            PropertyReset("RowCount");
        }

        /// <summary>
        /// Specifies the row count.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public int RowCount
		{
			get { return m_RowCount; }
			set 
			{
                PropertyUpdateDefault("RowCount", value);
				// PropertyUpdateDefault runs before the equality check, so it sees every assigned
				// value, including one equal to the current value.
				if (RowCount != value)
				{
					// Store old value first.
					m_PreviousRowCount = m_RowCount;

					m_RowCount = value;
                    DoPropertyChange(this, "RowCount");
				}
			}
		}
		#endregion

		#region ColCount

        private bool ShouldSerializeColCount()
        {
            return PropertyShouldSerialize("ColCount");
        }

        private void ResetColCount()
        {
            PropertyReset("ColCount");
        }

        /// <summary>
        /// Specifies the col count.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        [RefreshProperties(RefreshProperties.All)]
        public int ColCount
		{
			get { return m_ColCount; }
			set 
			{
                PropertyUpdateDefault("ColCount", value);
				if (ColCount != value)
				{
					// Store old value first.
					m_PreviousColCount = m_ColCount;

					m_ColCount = value;
                    // DoPropertyChange fires after both the previous and new counts are stored, so
                    // handlers can read PreviousColCount and ColCount as a matching old and new
                    // pair.
                    DoPropertyChange(this, "ColCount");
				}
			}
		}
		#endregion

		#region PreviousRowCount
		
		/// <summary>
		/// Returns the previous row count.
		/// </summary>
        [Description("")]
        [Browsable(false)]
        [Category("Solvonex")]
        public int PreviousRowCount
        {
            get { return m_PreviousRowCount; }
        }
		#endregion

		#region PreviousColCount
		
		/// <summary>
		/// Returns the previous col count.
		/// </summary>
        [Description("")]
        [Browsable(false)]
        [Category("Solvonex")]
        public int PreviousColCount
        {
            get { return m_PreviousColCount; }
        }
		#endregion

	}


}

/*
 * Lays out a grid of MatrixButton objects as a single control. The grid is stored as one flat
 * Buttons list in row-major order. MatrixSettings holds the column and row counts, sizes and
 * spacing. Whenever a count changes, PropertyChangedHook rebuilds the list through RegenerateArray
 * and resizes the control. Every button added to the list is registered in m_UICollection, which
 * receives the control's forwarded mouse, key and focus events. Its Click and PushedChanged events
 * are re-raised as ButtonClick and ButtonPushedChanged, with this control as sender. DoPaint draws
 * each visible button in its cell, with the whole grid centred.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Delegates;
using Solvonex.Interfaces;

namespace Solvonex.Instrumentation.Professional
{
#region Class MatrixButtons
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DefaultEvent("ButtonChanged")]
	[Designer(typeof(Solvonex.Design.MatrixButtonsDesigner))]
	[ToolboxBitmap(typeof(Solvonex.Instrumentation.Professional.ToolboxBitmaps.Access), "MatrixButtons.bmp")]
	[DefaultProperty("Name")]
	[Description("MatrixButtons")]
	[DesignerCategory("code")]
	public class MatrixButtons : ControlBase, IMatrixControl
	{
		/// Collection of objects
		private MatrixButtonCollection				m_Buttons;
		/// Matrix Settings
		private MatrixSettingsFull					m_MatrixSettings;
		/// Collection of external input controls
		private UIInputCollection					m_UICollection;
		protected override PlugInStandard GetPlugIn()
		{
			return new MatrixButtonsEditorPlugIn();
		}
        protected override string GetPlugInTitle()
        {
			return "Matrix Buttons";
		}
		/// <summary>
		/// Exposed through IMatrixControl so that MatrixButtonCollection.GetRowIndex and
		/// GetColIndex can turn a button's list index into an editor row and column.
		/// </summary>
		int IMatrixControl.ColCount
		{
			get
			{
				return MatrixSettings.ColCount;
			}
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public MatrixButtons()
		{
		    // The license is validated before DoCreate builds the control's objects.
		    m_License = LicenseManager.Validate(typeof(MatrixButtons), this);
			DoCreate();
		}
		~MatrixButtons()
		{
			Dispose(false);
		}

		#region Property and Support Functions that set the default value and will code serialize

		/// <summary>
		/// Method to create any required objects
		/// </summary>
		protected override void CreateObjects()
		{
			// The collection is given this control as its ComponentBase, which lets it cast back
			// to IMatrixControl for ColCount.
			m_Buttons                            = new MatrixButtonCollection(this);
			m_UICollection						 = new UIInputCollection(this);
			m_MatrixSettings					 = new MatrixSettingsFull();
			AddSubClass(MatrixSettings);
			// The handlers are hooked only after m_UICollection exists, because
			// Buttons_ObjectAdded writes to it.
			Buttons.ObjectAdded                 += new AddRemoveObjectEventHandler(Buttons_ObjectAdded);
			Buttons.ObjectRemoved               += new AddRemoveObjectEventHandler(Buttons_ObjectRemoved);
		}
		protected override void SetDefaults()
        {
			base.SetDefaults();
			// The defaults give a 3 x 4 grid, so RegenerateArray creates 12 buttons.
			MatrixSettings.ColCount  = 3;
			MatrixSettings.RowCount  = 4;
			MatrixSettings.ColWidth  = 75;
			MatrixSettings.RowHeight = 25;
			MatrixSettings.ColSpacing= 3;
			MatrixSettings.RowSpacing= 3;
			RegenerateArray(MatrixSettings.ColCount);
		}
		public override void LoadingBegin()
		{
			base.LoadingBegin ();
			// Buttons are emptied at the start of loading, so the load sequence starts from an
			// empty collection.
			Buttons.Clear();
		}
		public override void LoadingEnd()
		{
			base.LoadingEnd();
		}
		protected override Size GetDefaultSize()
        {
			// This equals CalculateAutoSize for the defaults: 3 * (75 + 3) - 3 = 231 and 4 * (25 +
			// 3) - 3 = 109.
			return new Size(231, 109);
		}
		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
			// The total size is count cells plus the spacing between them. Spacing is added per
			// cell and one is taken back because the last cell has no gap after it.
			return new Size(MatrixSettings.ColCount * (MatrixSettings.ColWidth + MatrixSettings.ColSpacing) - MatrixSettings.ColSpacing,
				MatrixSettings.RowCount * (MatrixSettings.RowHeight + MatrixSettings.RowSpacing) - MatrixSettings.RowSpacing);
		}
		protected override void ManualSizeFixup(int innerWidth, int innerHeight)
        {
			// This inverts CalculateAutoSize using integer division. Width 231 gives (231 + 3) / 3
			// - 3 = 75, and width 233 also gives 75, so the leftover pixels go unused.
			MatrixSettings.ColWidth  = (innerWidth  + MatrixSettings.ColSpacing) / MatrixSettings.ColCount - MatrixSettings.ColSpacing;
			MatrixSettings.RowHeight = (innerHeight + MatrixSettings.RowSpacing) / MatrixSettings.RowCount - MatrixSettings.RowSpacing;
		}

		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			// A RowCount change leaves the column layout as it is, so the existing buttons are
			// still read with the current ColCount.
			if(sender == MatrixSettings && propertyName == "RowCount") RegenerateArray(MatrixSettings.ColCount);
			// After a ColCount change, the existing buttons are still laid out with the old count.
			// PreviousColCount is therefore needed to find their rows and columns.
			if(sender == MatrixSettings && propertyName == "ColCount") RegenerateArray(MatrixSettings.PreviousColCount);

			// Any change to a count, size or spacing resizes the control to fit the grid.
			if(sender == MatrixSettings && propertyName == "RowCount")     DoAutoSize();
			if(sender == MatrixSettings && propertyName == "RowSpacing")   DoAutoSize();
			if(sender == MatrixSettings && propertyName == "RowHeight")    DoAutoSize();
			if(sender == MatrixSettings && propertyName == "ColCount")     DoAutoSize();
			if(sender == MatrixSettings && propertyName == "ColSpacing")   DoAutoSize();
			if(sender == MatrixSettings && propertyName == "ColWidth")     DoAutoSize();

			base.PropertyChangedHook(sender, propertyName);
		}

		#endregion

		#region Properties that will code serialize

		// MatrixSettingsFull

		private bool ShouldSerializeMatrixSettings()
		{
			return ( MatrixSettings as ISubClassBase).ShouldSerialize();
		}

		private void ResetMatrixSettings()
		{
			(MatrixSettings as ISubClassBase).ResetToDefault();
		}
		/// <summary>
		/// Matrix Settings Full object providing all Mat Settings functionality ( same as Mat Settings but with all Mat properties )
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Description("MatrixSettings properties")]
		[Category("Solvonex")]
		public MatrixSettingsFull MatrixSettings
		{
			get {return m_MatrixSettings;}
		}

		// Collection of Buttons

		private bool ShouldSerializeButtons()
		{
			// Buttons are written to code only when the collection is not empty.
			return(Buttons.Count != 0);
		}
		/// Collection of MatrixButton objects, defines the configuration of the matrix.
		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public MatrixButtonCollection Buttons
		{
			get 
            { 
                return m_Buttons;
            }
		}
		/// Accesor to the buttons
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("")]
		public MatrixButton this [int Col, int Row]
		{
			get
			{ 
				// Indexes past the end return null instead of throwing. With 3 columns, column 2
				// of row 1 is index 1 * 3 + 2 = 5.
				if(Row * MatrixSettings.ColCount + Col >= Buttons.Count) return null;
				return Buttons[Row * MatrixSettings.ColCount + Col];
			}
		}

		#endregion

        /// Method to resize and repopulate the button matrix. Existing buttons that still fit keep their row and column.
        /// previousCol is the column count the existing buttons are laid out with.
		protected void RegenerateArray(int previousCol)
		{
			// The old buttons are copied before Clear, because Clear empties the list they are
			// read from.
			System.Collections.ArrayList tArray = new System.Collections.ArrayList(Buttons);
			Buttons.Clear();
			// Every cell of the new grid first gets a fresh button, so each index exists before
			// the old buttons are put back.
			for(int i=0; i < MatrixSettings.RowCount * MatrixSettings.ColCount; i++)
            {
				Buttons.Add(new MatrixButton());
			}
			MatrixButton tempButton;
			int tRow, tCol;
			// A previous count of 0 falls back to the current ColCount.
			if(previousCol == 0) previousCol = MatrixSettings.ColCount;
			for(int i=0; i < tArray.Count; i++)
            {
				tRow     = Math2.Row(i, previousCol);
				tCol     = Math2.Col(i, previousCol);
				tempButton = tArray[i] as MatrixButton;
				// Old buttons whose row or column falls outside the new grid are not placed. A
				// button at row 1, column 2 returns to 1 * 3 + 2 when ColCount stays 3, but is
				// left out if ColCount drops to 2.
				if(tRow < MatrixSettings.RowCount && tCol < MatrixSettings.ColCount)
                {
					Buttons[tRow*MatrixSettings.ColCount+tCol] = tempButton;
				}
			}
		}

		#region Event Firing Functions
        /// Process side effects of mouse events
		protected override void InternalOnMouseLeft(MouseEventArgs e)
        {
			// Input events are passed to m_UICollection, which holds each button as an IUIInput.
			m_UICollection.MouseLeft(e);
		}
		protected override void InternalOnMouseUp(MouseEventArgs e)
        {
			m_UICollection.MouseUp(e);
		}
		protected override void InternalOnMouseWheel(MouseEventArgs e)
        {
			m_UICollection.MouseWheel(e);
		}
		protected override void InternalOnKeyDown(KeyEventArgs e)
        {
			m_UICollection.KeyDown(e);
		}
		protected override void InternalOnKeyUp(KeyEventArgs e)
        {
			m_UICollection.KeyUp(e);
		}
		protected override void InternalOnLostFocus(System.EventArgs e)
        {
			m_UICollection.LostFocus(e);
		}
		protected override void InternalOnGotFocus(System.EventArgs e)
        {
			m_UICollection.GotFocus(e);
		}
		/// Externally accessible events
		[Category("Solvonex")]
		public event MatrixButtonEventHandler					ButtonClick;
		[Category("Solvonex")]
		public event MatrixButtonEventHandler					ButtonPushedChanged;

		private void Buttons_ObjectAdded(object sender, ObjectEventArgs e)
        {
			// Each added button is registered for input, and its events are routed to this
			// control's handlers.
			m_UICollection.Add(e.Object as IUIInput);
			(e.Object as MatrixButton).Click		    += new MatrixButtonEventHandler(OnButtonClick);
			(e.Object as MatrixButton).PushedChanged    += new MatrixButtonEventHandler(OnButtonPushedChanged);
		}
		private void Buttons_ObjectRemoved(object sender, ObjectEventArgs e)
        {
			// This undoes Buttons_ObjectAdded. The -= works because a new delegate on the same
			// target and method compares equal to the one that was added.
			m_UICollection.Remove(e.Object as IUIInput);
			(e.Object as MatrixButton).Click		    -= new MatrixButtonEventHandler(OnButtonClick);
			(e.Object as MatrixButton).PushedChanged    -= new MatrixButtonEventHandler(OnButtonPushedChanged);
		}

		private void OnButtonClick(object sender, MatrixButtonEventArgs e)
		{
			// The button's event args are passed on unchanged, but this control becomes the
			// sender.
			if(ButtonClick != null)
            {
				ButtonClick(this, e);
			}
		}
		private void OnButtonPushedChanged(object sender, MatrixButtonEventArgs e)
        {
			if(ButtonPushedChanged != null)
            {
				ButtonPushedChanged(this, e);
			}
		}

		#endregion

		#region Simple Render

        /// Renders each visible button of the matrix, centred in the paint area
		protected override void DoPaint(PaintArgs p)
		{
			// Half of the space left over centres the grid. With width 300 and the default
			// settings, (300 - 3 * 78 + 3) / 2 = 34.
			int xOffset = (p.Width  - MatrixSettings.ColCount * (MatrixSettings.ColWidth  + MatrixSettings.ColSpacing) + MatrixSettings.ColSpacing) / 2;
			int yOffset = (p.Height - MatrixSettings.RowCount * (MatrixSettings.RowHeight + MatrixSettings.RowSpacing) + MatrixSettings.RowSpacing) / 2;
			MatrixButton button;
			iRectangle tempRectangle = new iRectangle();
			for(int y=0; y < MatrixSettings.RowCount; y++)
            {
				for(int x=0; x < MatrixSettings.ColCount; x++)
                {
					// The indexer returns null for cells past the end of Buttons, and those cells
					// are skipped.
					button = this[x, y];
					if(button != null && button.Visible)
                    {
						tempRectangle.Width  = MatrixSettings.ColWidth;
						tempRectangle.Height = MatrixSettings.RowHeight;
						// The cell position is the column times (width + spacing), plus the
						// centring offset. Column 2 with the defaults is p.Left + 156 + xOffset.
						tempRectangle.Left   = p.Left + x * (MatrixSettings.ColWidth  + MatrixSettings.ColSpacing) + xOffset;
						tempRectangle.Top    = p.Top  + y * (MatrixSettings.RowHeight + MatrixSettings.RowSpacing) + yOffset;
						button.Draw(p, tempRectangle.Rectangle, Border);
					}
				}
			}
		}
		#endregion
	}
#endregion
}

/*
 * Models one square LED cell of a matrix, built on IndicatorLed. Its on/off state is held in
 * Value. Its row and column are not stored; they are asked of the owning collection through
 * IMatrixCollection on every read. A left-button event followed by a mouse-up inside Bounds raises
 * Click, and a double click raises DoubleClick; both events carry this LED in a
 * MatrixLedEventArgs.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex.Design;
using Solvonex.Interfaces;
using Microsoft.Win32;

namespace Solvonex.Classes
{
    [System.Serializable]
    [System.ComponentModel.TypeConverter(typeof(Solvonex.Design.MatrixLedTypeConverter))]
    [System.ComponentModel.DefaultProperty("Text")]
    public sealed class MatrixLed : IndicatorLed
    {
		private bool m_Value;
		private int m_RowIndex;
		private int m_ColIndex;

        protected override PlugInStandard GetPlugIn()
		{
            return new MatrixLedEditorPlugIn();
		}

        protected override string GetPlugInTitle()
		{
			return "Matrix Led";
		}

        public MatrixLed()
        {
            DoCreate();
        }

		/// <summary>
		/// Base defaults run first so the values below override them: a flat square that is lime
		/// when on, with an inactive color derived from lime and ColorInactiveAuto set.
		/// </summary>
		protected override void SetDefaults()
		{
			base.SetDefaults();
			
			base.Style = Solvonex.Types.ShapeBasic.Square;
			base.Style3D = Solvonex.Types.IndicatorStyleLED3D.Flat;
			
			base.Text = "";
			
			base.TextColorActive = Color.Black;
			base.TextColorInactive = Color.White;
			
			base.ColorInactiveAuto = true;
			base.ColorActive = Color.Lime;
			base.ColorInactive = iColors.ToOffColor(Color.Lime);
			
			this.Visible = true;
			this.Enabled = true;
			// Assigned through the setter rather than m_Value, so PropertyUpdateDefault runs for
			// it as it does for any later assignment.
			this.Value = false; 
		}

		[System.ComponentModel.Browsable(false)]
        public event MatrixLedEventHandler Click;
        private void OnClick()
        {
            if (Click != null)
                Click(this, new MatrixLedEventArgs(this));
        }

        [System.ComponentModel.Browsable(false)]
        public event MatrixLedEventHandler DoubleClick;
        private void OnDoubleClick()
        {
            if (DoubleClick != null)
                DoubleClick(this, new MatrixLedEventArgs(this));
        }

        [Description("")]
        [Browsable(false)]
        public int RowIndex
        {
            get
            {
				// With no owning collection the LED reports 0, the same as a real first row.
				// Otherwise the collection works the row out from this LED's position.
				if (Collection == null) return 0;
				return (Collection as IMatrixCollection).GetRowIndex(this);
            }
        }

		
		[Browsable(false), Description("")]
		public int ColIndex
        {
            get 
            {
				if (Collection == null) return 0;
				return (Collection as IMatrixCollection).GetColIndex(this);
			}
		}

        /// <summary>
        /// The ShouldSerializeX and ResetX pairs follow the designer naming convention, so the
        /// property grid finds them by name; each one defers to the base tracking, keyed by
        /// property name.
        /// </summary>
        private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
        private void ResetVisible() { PropertyReset("Visible"); }
        public bool Visible
        {
            get { return this.VisibleInternal; }
            set { this.VisibleInternal = value; }
        }

        private bool ShouldSerializeEnabled() { return PropertyShouldSerialize("Enabled"); }
        private void ResetEnabled() { PropertyReset("Enabled"); }
        public bool Enabled
        {
            get { return this.EnabledInternal; }
            set { this.EnabledInternal = value; }
        }
        
        private bool ShouldSerializeValue() { return PropertyShouldSerialize("Value"); }
        private void ResetValue() { PropertyReset("Value"); }
        public bool Value 
        {
            get { return m_Value; }
            set
            {
                // This bookkeeping runs before the equality check, so it also happens when the
                // value is unchanged. DoPropertyChange fires only on a real change.
                PropertyUpdateDefault("Value", value);

                if (Value != value)
                {
                    m_Value = value;
                    
                    DoPropertyChange(this, "Value");
                }
            }
        }

		private void SetRowColIndexes(int rowIndex, int colIndex)
		{
			m_RowIndex = rowIndex;
			m_ColIndex = colIndex;
		}

		protected override void InternalOnMouseLeft(MouseEventArgs e, bool shouldFocus)
		{
			base.InternalOnMouseLeft(e, shouldFocus);

			// Records that the button went down on this LED; InternalOnMouseUp raises Click only
			// while this flag is set.
			IsMouseActive = true;

			if (shouldFocus)
			{
				Focus();
			}
		} 

		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			base.InternalOnMouseUp (e);

			if (IsMouseActive)
			{
				// Click fires only when the release point lies within Bounds.
				if (Bounds.Contains(e.X, e.Y))
					OnClick();
			}
		}

		protected override void InternalOnDoubleClick(MouseEventArgs e)
		{
			base.InternalOnDoubleClick (e);

			OnDoubleClick();
		}

        public override string ToString()
        {
			// Example: an LED at row 2, column 3 with Text "On" gives "Led [R2,C3] - On".
			return "Led [R" + RowIndex.ToString() + ",C" + ColIndex.ToString() + "] - " + Text;
        }
    }
}

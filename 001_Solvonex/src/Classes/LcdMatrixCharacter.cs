/*
 * Represents one character cell of an LcdMatrix: it holds the character and the color drawn there,
 * raises Click and DoubleClick from mouse input routed to it, and asks its owning collection for
 * its row and column. The owning LcdMatrix assigns its Bounds while painting. A click is raised
 * only when the button was pressed on this character and is released inside those bounds.
 */
using System;
using System.ComponentModel;
using System.Drawing;

using Solvonex.Delegates;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Misc;
using Solvonex.Design;
using System.Runtime.CompilerServices;

namespace Solvonex.Classes
{
	/// <summary>
	/// Event data that carries the character. RowIndex and ColIndex are read from the character
	/// each time they are accessed, so they give its position at the moment of reading, not when
	/// the event was raised.
	/// </summary>
	public class LcdMatrixCharacterEventArgs : EventArgs
	{
		LcdMatrixCharacter m_Character;

		public LcdMatrixCharacter Character {get {return m_Character;}}
		public int RowIndex {get {return m_Character.RowIndex;}}
		public int ColIndex {get {return m_Character.ColIndex;}}

		public LcdMatrixCharacterEventArgs(LcdMatrixCharacter character)
		{
			m_Character = character;
		}
	}

	[System.Serializable, System.ComponentModel.DefaultProperty("Text"), System.ComponentModel.TypeConverter(typeof(Solvonex.Design.CollectionItemConverter))]
	public sealed class LcdMatrixCharacter : SubClassBase
	{
		char m_Char;

        /// <summary>
        /// Occurs when the character is clicked.
        /// </summary>
        [Browsable(false)]
        public event LcdMatrixCharacterEventHandler Click;
        /// <summary>
        /// Occurs when the character is double-clicked.
        /// </summary>
        [Browsable(false)]
        public event LcdMatrixCharacterEventHandler DoubleClick;

		public LcdMatrixCharacter() : base()
		{
			DoCreate();
		}

		/// <summary>
		/// The null character matches what LcdMatrix.UpdateCharacters writes into cells with no
		/// text. Aqua is only a starting value: LcdMatrix overwrites it with CellSettings.ColorOn
		/// when it builds its array.
		/// </summary>
		protected override void SetDefaults()
		{
			base.SetDefaults();

			this.Char = '\0';
			this.Color = Color.Aqua;
		}

        /// <summary>
        /// Gets the current character row index.
        /// </summary>
        [Browsable(false), Description("")]
        public int RowIndex { get { if (Collection == null) return 0; return (Collection as Solvonex.Interfaces.IMatrixCollection).GetRowIndex(this); } }
        /// <summary>
        /// Gets the current character column index.
        /// </summary>
        [Browsable(false), Description("")]
        public int ColIndex { get { if (Collection == null) return 0; return (Collection as Solvonex.Interfaces.IMatrixCollection).GetColIndex(this); } }

		/// <summary>
		/// The ShouldSerializeX and ResetX pairs follow the designer's reflection naming convention
		/// and delegate to the base class's per-property default tracking by name.
		/// </summary>
		private bool ShouldSerializeVisible() {return PropertyShouldSerialize("Visible");}
		private void ResetVisible() {PropertyReset("Visible");}

		/// <summary>
		/// Specifies if the indicator is visible.
		/// </summary>
		public bool Visible {get {return VisibleInternal; } set {VisibleInternal = value;}}

		private bool ShouldSerializeEnabled() {return PropertyShouldSerialize("Enabled");}
		private void ResetEnabled() {PropertyReset("Enabled");}

		/// <summary>
		/// Specifies if the indicator is enabled.
		/// </summary>
		public bool Enabled {get {return EnabledInternal;} set {EnabledInternal = value;}}

		private bool ShouldSerializeChar() {return PropertyShouldSerialize("Char");}
		private void ResetChar() {PropertyReset("Char");}

		/// <summary>
		/// Specifies the character to use for this matrix entry.
		/// </summary>
		public char Char
		{
			get{return m_Char;} 
			set
			{
				// The default is updated before the equality check, so even assigning the current
				// value reaches PropertyUpdateDefault; only a real change stores the value and
				// raises the property-change notification.
				PropertyUpdateDefault("Char", value);

				if (m_Char != value)
				{
					m_Char = value;
					DoPropertyChange(this, "Char");
				}
			}
		}

		private bool ShouldSerializeColor() {return PropertyShouldSerialize("Color");}
		private void ResetColor() {PropertyReset("Color");}

		/// <summary>
		/// Specifies the color of the cell.
		/// </summary>
		public Color Color {get{return base.Color;} set{base.Color = value;}}

		/// <summary> 
		/// Called when the left mouse button is depressed
		/// </summary>
		protected override void InternalOnMouseLeft(System.Windows.Forms.MouseEventArgs e, bool shouldFocus)
		{
			base.InternalOnMouseLeft(e, shouldFocus);

			// Records that the press happened on this character; InternalOnMouseUp checks this
			// flag before it raises Click.
			IsMouseActive = true;

			if (shouldFocus)
				Focus();
		}
		protected override void InternalOnMouseUp(System.Windows.Forms.MouseEventArgs e)
		{
			base.InternalOnMouseUp(e);

			if (IsMouseActive)
			{
				// Click is raised only if the release point is still inside the Bounds that
				// LcdMatrix.DrawCharacter assigned, so dragging off the character before releasing
				// produces no Click.
				if (this.Bounds.Contains(e.X, e.Y))
				{
					OnClick();
				}
			}
		}
		protected override void InternalOnDoubleClick(System.Windows.Forms.MouseEventArgs e)
		{
			base.InternalOnDoubleClick(e);
			// DoubleClick is raised unconditionally, without the press and bounds checks that
			// Click requires.
			OnDoubleClick();
		}

		private void OnClick()
		{
			if (Click != null)
				Click(this, new LcdMatrixCharacterEventArgs(this));
		}
		private void OnDoubleClick()
		{
			if (DoubleClick != null)
				DoubleClick(this, new LcdMatrixCharacterEventArgs(this)); 
		}

		public override string ToString()
		{
			return "Character";
		}
	}
}

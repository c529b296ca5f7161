/*
 * Draws a grid of LCD-style characters, each a dot matrix taken from a character set, and lets
 * each character be clicked. The text is split on newlines into rows and copied character by
 * character into a flat, row-major collection of LcdMatrixCharacter objects. These are also
 * registered with an input collection that passes mouse and key events on to them. Changing the
 * matrix dimensions or the on color rebuilds that collection, and any cell or matrix setting
 * change recalculates the auto size. Painting walks every character, sets its bounds for hit
 * testing and fills one rectangle per dot, including spacing dots.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Drawing.Design;
using System.Text;

using Solvonex.Delegates;
using Solvonex.Misc;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Design;
using System.Runtime.CompilerServices;

namespace Solvonex.Instrumentation.Professional
{
    [System.ComponentModel.DefaultProperty("Name"), System.ComponentModel.LicenseProvider(typeof(SolvonexLicenseProviderPro)), 
	System.ComponentModel.DesignerCategory("code"), 
	System.ComponentModel.Designer(typeof(Solvonex.Design.LcdMatrixDesigner)), 
	System.Drawing.ToolboxBitmap(typeof(ToolboxBitmaps.Access), "LcdMatrix.bmp"),
	System.ComponentModel.Description("LcdMatrix"), 
	System.ComponentModel.DefaultEvent("Click")]
	public class LcdMatrix : Solvonex.Classes.ControlBase, Solvonex.Interfaces.IMatrixControl
	{
		private LcdCellSettings m_CellSettings;
		private Solvonex.Classes.MatrixSettingsLcd m_MatrixSettings;
		private Solvonex.Classes.LcdCharacterSet m_CharacterSet;
		private Solvonex.Classes.LcdMatrixCharacterCollection m_Characters;
		private Solvonex.Classes.UIInputCollection m_UICollection;
		string m_Text;
		Size m_CellPixelSize;

		protected override Solvonex.Design.PlugInStandard GetPlugIn() {return new LcdMatrixEditorPlugIn();}
		protected override string GetPlugInTitle() {return "Lcd Matrix";}

		/// <summary>
		/// Exposed for LcdMatrixCharacterCollection, which needs the column count to turn a
		/// character's flat index into a row and a column.
		/// </summary>
		int IMatrixControl.ColCount { get { return MatrixSettings.ColCount; } }

		public LcdMatrix()
		{
			// LicenseManager.Validate throws when no valid license is granted, so construction
			// stops before DoCreate.
			m_License = System.ComponentModel.LicenseManager.Validate(typeof(Solvonex.Instrumentation.Professional.LcdMatrix), this);
			DoCreate();
		}

		#region Construction and destruction
		~LcdMatrix()
		{
			Dispose(false);
		}
		protected override void CreateObjects()
		{
			// Both collections take this control as owner; the character collection reaches
			// ColCount through it via IMatrixControl.
			m_Characters = new LcdMatrixCharacterCollection(this);
			m_UICollection = new UIInputCollection(this);


			m_CellSettings = new LcdCellSettings();
			AddSubClass(CellSettings);

			m_MatrixSettings = new Solvonex.Classes.MatrixSettingsLcd();
			AddSubClass(MatrixSettings);

			m_CharacterSet = new LcdCharacterSet();
			AddSubClass(CharacterSet);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			// LcdMatrix
			BackColor = Color.CadetBlue;
			Text = "";
			// Drawing
			CellSettings.ColorOn = Color.Aqua;
			CellSettings.ColorOff = Color.Teal;
			CellSettings.Size = 2;
			CellSettings.SpacingHorizontal = 1;
			CellSettings.SpacingVertical = 1;
			CellSettings.ShowOffCells = true;
			// Matrix Control

			MatrixSettings.ColCount = 12;
			MatrixSettings.RowCount = 3;

			MatrixSettings.ColCellSpacing = 1;
            MatrixSettings.RowCellSpacing = 1;
			MatrixSettings.ColCellSpacingShow = true;
            MatrixSettings.RowCellSpacingShow = true;

			// Builds the character array from the defaults just set. RegenerateArray returns early
			// while Creating or Loading is set.
			RegenerateArray();
		}

		protected override void Loaded()
		{
			base.Loaded ();
			// Runs after loading because RegenerateArray and UpdateCharacters skip their work
			// while Loading is set. Any dimensions and text loaded in that phase only take effect
			// here.
			RegenerateArray();
		}
		#endregion

		protected override System.Drawing.Size GetDefaultSize() { return new Size(212, 68); }
		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
		{
			// Caches the cell pitch so that DrawCharacter's positions and the computed size agree.
			m_CellPixelSize = CellSettings.PixelSize;


			Size cellCount = MatrixSettings.GetCellCount(CharacterSet.Size);

			// One spacing is subtracted because no gap follows the last cell on each axis. For
			// example, 72 cells across at a 3-pixel pitch with spacing 1 gives 72 * 3 - 1 = 215
			// pixels.
			return new Size(cellCount.Width * m_CellPixelSize.Width - CellSettings.SpacingHorizontal,
				cellCount.Height  * m_CellPixelSize.Height - CellSettings.SpacingVertical);
		}

		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			// Regenerate array if the on color or the matrix dimensions change
			if (sender == CellSettings && propertyName == "ColorOn")
			{
				RegenerateArray();
			}
			// A dimension change needs a rebuild because the indexer maps column and row into the
			// flat list using ColCount, and drawing expects exactly RowCount * ColCount entries.
			if (sender == MatrixSettings && propertyName == "ColCount")
			{
				RegenerateArray();
			}
			if (sender == MatrixSettings && propertyName == "RowCount")
			{
				RegenerateArray();
			}
			// Any change to either settings object can alter the cell count or the pitch, so the
			// auto size is recomputed.
			if (sender == CellSettings)
			{
				DoAutoSize();
			}
			if (sender == MatrixSettings)
			{
				DoAutoSize();
			}
			base.PropertyChangedHook (sender, propertyName);
		}

		private bool	ShouldSerializeCellSettings() {return CellSettings.ShouldSerialize();}
		private void	ResetCellSettings() {CellSettings.ResetToDefault();}
		/// <summary>
		/// Gets the cell settings properties for the control.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Solvonex"), Description("CellSettings properties")]
		public LcdCellSettings CellSettings {get {return m_CellSettings;}}


        private bool ShouldSerializeMatrixSettings() { return MatrixSettings.ShouldSerialize(); }
        private void ResetMatrixSettings() { MatrixSettings.ResetToDefault(); }
		/// <summary>
		/// Gets the matrix settings of the control.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Solvonex"), Description("MatrixSettings properties")]
		public Solvonex.Classes.MatrixSettingsLcd MatrixSettings {get {return m_MatrixSettings;}}


		private bool ShouldSerializeCharacterSet() {return CharacterSet.ShouldSerialize();}
		private void ResetCharacterSet() {CharacterSet.ResetToDefault();}
		/// <summary>
		/// Gets the character set properties used to draw LCD characters.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Category("Solvonex"), Description("Characterset properties")]
        private LcdCharacterSet CharacterSet { get { return m_CharacterSet; } }


        /// <summary>
        /// Gets the indexed character of the matrix.
        /// </summary>
        /// <param name="Col">The column.</param>
        /// <param name="Row">The row.</param>
        /// <returns>The character.</returns>
        [Browsable(false), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public LcdMatrixCharacter this[int Col, int Row] { get { return m_Characters[Row * (MatrixSettings.ColCount) + Col]; } }


		public bool ShouldSerializeText() { return PropertyShouldSerialize("Text"); }
		public void ResetText() { PropertyReset("Text"); }

		/// <summary>
		/// Specifies the text displayed.
		/// </summary>
		[Description("Specifies the text displayed."), Category("Solvonex"), RefreshProperties(RefreshProperties.All)]
		public string Text
		{
			get{return m_Text;} 
			set
			{
				PropertyUpdateDefault("Text", value);

				// UpdateCharacters runs before the change notification, so handlers of Text
				// changes already see the new characters.
				if (Text != value)
				{
					m_Text = value;
					UpdateCharacters();
					DoPropertyChange(this, "Text");
					OnTextChanged(EventArgs.Empty);
				}
			}
		}




		private bool ShouldSerializeTextLines() { return PropertyShouldSerialize("TextLines"); }
		private void ResetTextLines() { PropertyReset("TextLines"); }

		/// <summary>
		/// Specifies the text displayed.
		/// </summary>
		[Description(""), RefreshProperties(RefreshProperties.All), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Editor("System.Windows.Forms.Design.StringArrayEditor,System.Design", "System.Drawing.Design.UITypeEditor, System.Drawing"), Category("Solvonex")]
		public string[] TextLines
		{
			get 
			{
				// The getter splits the stored text on newlines; for example, "AB\nC" gives {"AB",
				// "C"}.
				return Text.Split('\n');
			}
			set
			{
				PropertyUpdateDefault("TextLines", value);

				// Joins the lines with a newline between each and none trailing, so {"AB", "C"}
				// becomes "AB\nC" and an empty array becomes an empty string. The result goes
				// through the Text setter, which refreshes the characters.
				StringBuilder b = new StringBuilder(value.Length);

				for (int i = 0; i < value.Length; i++)
				{
					if (i < value.Length - 1)
						b.Append(value[i] + "\n");
					else
						b.Append(value[i]);
				}

				Text = b.ToString();
			}
		}

		#region Input Handlers
		/// <summary> Called when the left mouse button is depressed </summary>
		protected override void InternalOnMouseLeft(System.Windows.Forms.MouseEventArgs e)
		{
			// Input is handed to the UI collection, which RegenerateArray fills with every
			// character. This is the path by which mouse events reach LcdMatrixCharacter's own
			// handlers.
			m_UICollection.MouseLeft(e);
		}

		/// <summary> Called when the left mouse button is released </summary>
		protected override void InternalOnMouseUp(System.Windows.Forms.MouseEventArgs e)
		{
			m_UICollection.MouseUp(e);
		}

		/// <summary> Called when the mouse wheel is rotated </summary>
		protected override void InternalOnMouseWheel(System.Windows.Forms.MouseEventArgs e)
		{
			m_UICollection.MouseWheel(e);
		}

		/// <summary> Called when a key is depressed </summary>
		protected override void InternalOnKeyDown(System.Windows.Forms.KeyEventArgs e) 
		{
			m_UICollection.KeyDown(e);
		}

		/// <summary> Called when a key is released </summary>
		protected override void InternalOnKeyUp(System.Windows.Forms.KeyEventArgs e)
		{
			m_UICollection.KeyUp(e);
		}
		protected override void InternalOnDoubleClick(System.Windows.Forms.MouseEventArgs e)
		{
			m_UICollection.DoubleClick(e);
		}
		#endregion

		private void RegenerateArray()
		{
			if (Creating)
				return;
			if (Loading)
				return;

			// The array is rebuilt from scratch rather than resized, so afterwards every character
			// is a new object and earlier references no longer belong to the matrix.
			m_Characters.Clear();
			m_UICollection.Clear();

			for (int i = 0; i < (MatrixSettings.RowCount * MatrixSettings.ColCount); i++)
			{
				m_Characters.Add(new LcdMatrixCharacter());
				m_UICollection.Add(m_Characters[i]);
				// Each character receives ColorOn at creation. DrawCharacter uses the character's
				// own Color for its lit dots.
				m_Characters[i].Color = CellSettings.ColorOn;
			}
			UpdateCharacters();
		}

		private void UpdateCharacters()
		{
			if (Loading)
				return;

			// Every cell is blanked to the null character first, so text that has become shorter
			// leaves no stale characters behind.
			for (int row = 0; row < MatrixSettings.RowCount; row++)
			{
				for (int column = 0; column < MatrixSettings.ColCount; column++)
				{
					this[column, row].Char = '\0';
				}
			}

			string[] textLines = Text.Split(new char[] {'\n'});

			// Lines beyond RowCount are ignored, and characters beyond ColCount are cut off. For
			// example, with two columns, "AB\nCDE" puts A and B in row 0 and C and D in row 1, and
			// drops E.
			for (int row = 0; row < textLines.Length; row++)
			{
				if (row >= MatrixSettings.RowCount)
					return;

				string textLine = textLines[row];

				for (int column = 0; column < textLine.Length; column++)
				{
					if (column >= MatrixSettings.ColCount)
						break;

					this[column, row].Char = textLine[column];
				}
			}
		}

		private void DrawCharacter(PaintArgs p, int charColIndex, int charRowIndex, LcdMatrixCharacter character)
		{
			// A hidden character draws neither its dots nor its spacing, and its Bounds are not
			// updated for this paint.
			if (!character.Visible)
			{
				return;
			}

			// Number of cells per character, including spacing
			int charCountWidthIncludingSpacing = CharacterSet.Width + MatrixSettings.ColCellSpacing;
			int charCountHeightIncludingSpacing = CharacterSet.Height + MatrixSettings.RowCellSpacing;

			// Positions are counted in cells. With a character width of 5 and ColCellSpacing 1,
			// each character spans 6 cells, so the character in column 2 starts at cell 12.
			int initX =  charCountWidthIncludingSpacing * charColIndex;
			int initY = charCountHeightIncludingSpacing * charRowIndex;

			// Size of each cell in pixels
			int pixelWidth = CellSettings.Size;

			// special case for last column, no spacing is drawn after it
			if (charColIndex == MatrixSettings.ColCount - 1)
			{
				// On the last column and row, or on an axis whose spacing is hidden, only the
				// character's own cells are drawn. The start positions above still include the
				// spacing, so hiding it leaves the gap undrawn rather than closing it.
				charCountWidthIncludingSpacing = CharacterSet.Width;
			}
            // special case for last row, no spacing is drawn after it
            if (charRowIndex == MatrixSettings.RowCount - 1)
            {
                charCountHeightIncludingSpacing = CharacterSet.Height;
            }

			// special case for ColCellSpacing, spacing is not drawn if it is not shown.
			if (!MatrixSettings.ColCellSpacingShow)
			{
                charCountWidthIncludingSpacing = CharacterSet.Width;
			}
			// special case for RowCellSpacing, spacing is not drawn if it is not shown.
			if (!MatrixSettings.RowCellSpacingShow)
			{
                charCountHeightIncludingSpacing = CharacterSet.Height;
			}

			// Bounds cover only the character's dots, not the spacing. LcdMatrixCharacter tests
			// these bounds on mouse up to decide whether a click happened.
			character.Bounds = new Rectangle(p.Left + initX * m_CellPixelSize.Width, p.Top + initY * m_CellPixelSize.Height, 
				CharacterSet.Width * m_CellPixelSize.Width, CharacterSet.Height *  m_CellPixelSize.Height);


			for (int y1 = 0; y1 < charCountHeightIncludingSpacing; y1++)
			{
				int posY = p.Top + (initY + y1) * m_CellPixelSize.Height;

				// Get raw data of row
				int rawData = CharacterSet.GetCharacterRowData(character.Char, y1);

				// Dots are read from the row data starting with the most significant bit, using
				// bit (Width - 1 - x1). With a width of 5, x1 = 0 reads bit 4 and x1 = 4 reads bit
				// 0.
				for (int x1 = 0; x1 < charCountWidthIncludingSpacing; x1++)
				{
					// Bit that represents if character pixel is on or off
					bool onBit = (((rawData >> (CharacterSet.Width - 1) - x1) & 1) == 1);

					// Color of to draw pixels
					Color color;

					// Determine Color to draw
					if (onBit)
					{
						// Lit dots use the character's own color. Unlit dots use ColorOff when off
						// cells are shown and the control's BackColor otherwise, which makes them
						// blend into the background.
						color = character.Color;
					}
					else if (CellSettings.ShowOffCells)
					{
						color = CellSettings.ColorOff;
					}
					else
					{
						color = this.BackColor;
					}

					int posX = p.Left + (initX  + x1) * m_CellPixelSize.Width;

					// Each dot is a square CellSettings.Size pixels wide, placed on the
					// m_CellPixelSize grid, so any difference between the two values is left
					// unpainted between dots.
					Rectangle r = new Rectangle(posX, posY, pixelWidth, pixelWidth);
					p.Graphics.FillRectangle(p.Graphics.Brush(color), r);
				}
			}
		}

		protected override void DoPaint(PaintArgs p)
		{
            // The pitch is refreshed before drawing because both the dot positions and the Bounds
            // that DrawCharacter assigns depend on it.
            m_CellPixelSize = CellSettings.PixelSize;
			for (int rowIndex = 0; rowIndex < MatrixSettings.RowCount; rowIndex++)
			{
				for (int colIndex = 0; colIndex < MatrixSettings.ColCount; colIndex++)
				{
					// Characters are fetched through the indexer, so the collection must already
					// hold RowCount * ColCount entries when painting starts.
					DrawCharacter(p, colIndex, rowIndex, this[colIndex, rowIndex]);
				}
			}
		}
	}
}

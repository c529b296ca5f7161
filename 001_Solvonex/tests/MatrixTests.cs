/*
 * Exercises the matrix controls on real painted pixels. Each control is put on a shown form and
 * painted to a bitmap by Paint, and helpers turn the painting back into pressed or idle cells, and
 * the items into a text grid. Cells are addressed column first, as control[col, row], while item
 * lists run row by row, so index = row * ColCount + col. Mouse input goes through Press and
 * Release at a cell's centre. The layout tests tie the control's size to cell size, spacing and
 * count.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Example;
using Solvonex.Instrumentation.Professional;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;

namespace Solvonex.Tests
{
	/// <summary>
	/// The matrix controls: MatrixButtons, PhonePad, LcdMatrix and MatrixLeds, their layout, input and buttons page.
	/// </summary>
	public class MatrixTests
	{
		#region Helpers
		/// <summary>Puts the control on a shown form, so it has a handle and can take focus.</summary>
		private static Form Host(Control control)
		{
			Form form = new Form();
			form.ClientSize = new Size(400, 300);
			form.Controls.Add(control);
			form.Show();
			return form;
		}

		private static Point Center(Rectangle r)
		{
			// Halves use integer division: the PhonePad key at (33, 28, 30, 25) gives (48, 40).
			return new Point(r.Left + r.Width / 2, r.Top + r.Height / 2);
		}

		/// <summary>
		/// True when the cell is drawn pressed: its top-left edge is darker than its bottom-right
		/// edge (a recessed border), where an idle button is lit from the top left.
		/// </summary>
		private static bool DrawnPressed(Bitmap bitmap, Rectangle cell)
		{
			// Right - 1 and Bottom - 1 are the last pixels inside the cell, since Rectangle.Right
			// and Bottom lie one past it.
			return bitmap.GetPixel(cell.Left, cell.Top).GetBrightness() < bitmap.GetPixel(cell.Right - 1, cell.Bottom - 1).GetBrightness();
		}

		/// <summary>The text of each button of a MatrixButtons, row by row, with "|" between rows.</summary>
		private static string Grid(MatrixButtons buttons)
		{
			// Buttons are read through the [col, row] indexer, so the grid shows where each button
			// sits now, whatever order the Buttons list has.
			return string.Join("|", Enumerable.Range(0, buttons.MatrixSettings.RowCount).Select(
				row => string.Join(" ", Enumerable.Range(0, buttons.MatrixSettings.ColCount).Select(col => buttons[col, row].Text))));
		}

		/// <summary>The characters of an LcdMatrix, row by row, with "|" between rows and "_" for a blank cell.</summary>
		private static string Grid(LcdMatrix lcd)
		{
			// A cell whose Char is '\0' holds no character and is shown as "_", which tells it
			// apart from a space.
			return string.Join("|", Enumerable.Range(0, lcd.MatrixSettings.RowCount).Select(
				row => new string(Enumerable.Range(0, lcd.MatrixSettings.ColCount).Select(col => lcd[col, row].Char == '\0' ? '_' : lcd[col, row].Char).ToArray())));
		}

		/// <summary>
		/// Reads the dots of the character cell at (col, row) from the painting: '#' for an on cell,
		/// '.' for an off cell, one string per dot row.
		/// </summary>
		private static string[] Dots(LcdMatrix lcd, Bitmap bitmap, int col, int row)
		{
			Size pitch = lcd.CellSettings.PixelSize;
			// Each character takes 5 dot columns plus ColCellSpacing, and each dot is PixelSize
			// pixels. With a spacing of 1 and a 4-pixel pitch, character column 3 starts at x = 3
			// * 6 * 4 = 72.
			int left = col * (5 + lcd.MatrixSettings.ColCellSpacing) * pitch.Width;
			int top = row * (7 + lcd.MatrixSettings.RowCellSpacing) * pitch.Height;
			return Enumerable.Range(0, 7).Select(y => new string(Enumerable.Range(0, 5).Select(x =>
			{
				Color c = bitmap.GetPixel(left + x * pitch.Width, top + y * pitch.Height);
				// The dot's top-left pixel must be exactly ColorOn or ColorOff. Any other colour
				// gives '?', which never matches Glyph.
				return c.ToArgb() == lcd.CellSettings.ColorOn.ToArgb() ? '#' : c.ToArgb() == lcd.CellSettings.ColorOff.ToArgb() ? '.' : '?';
			}).ToArray())).ToArray();
		}

		/// <summary>The dots of a character as the character set defines them.</summary>
		private static string[] Glyph(char c)
		{
			LcdCharacterSet set = new LcdCharacterSet();
			return Enumerable.Range(0, 7).Select(y => new string(Enumerable.Range(0, 5).Select(
				x => ((set.GetCharacterRowData(c, y) >> (4 - x)) & 1) == 1 ? '#' : '.').ToArray())).ToArray();
		}
		#endregion

		#region Jobs
		[Fact]
		public void MatrixButtonsDrawTheirButtonsInTheSettingsGrid()
		{
			MatrixButtons buttons = BehindCheck.Create<MatrixButtons>();
			using (Form form = Host(buttons))
			{
				buttons.AutoSize = true;
				buttons.MatrixSettings.ColCount = 4;
				buttons.MatrixSettings.RowCount = 2;
				buttons.MatrixSettings.ColWidth = 40;
				// Texts follow the Buttons list, so button [col, row] must carry B(row * 4 + col),
				// showing that the list runs row by row.
				for (int i = 0; i < buttons.Buttons.Count; i++) buttons.Buttons[i].Text = "B" + i;
				Assert.Equal(8, buttons.Buttons.Count);
				// Each cell is 40 x 25, with 3 pixels between cells and none after the last: 4 *
				// 43 - 3 = 169 wide and 2 * 28 - 3 = 53 high.
				Assert.Equal(new Size(4 * 43 - 3, 2 * 28 - 3), buttons.Size);

				using (Bitmap bitmap = Paint(buttons))
				{
					for (int row = 0; row < 2; row++)
					{
						for (int col = 0; col < 4; col++)
						{
							MatrixButton button = buttons[col, row];
							Assert.Equal("B" + (row * 4 + col), button.Text);
							Assert.Equal(new Rectangle(col * 43, row * 28, 40, 25), button.Bounds);
							Assert.False(DrawnPressed(bitmap, button.Bounds));
						}
					}
				}
			}
		}

		[Fact]
		public void PhonePadDrawsItsKeysAndAClickRaisesThatKey()
		{
			PhonePad pad = BehindCheck.Create<PhonePad>();
			using (Form form = Host(pad))
			{
				// Three 30-pixel columns and four 25-pixel rows with 3-pixel gaps give 3 * 33 - 3
				// = 96 and 4 * 28 - 3 = 109.
				Assert.Equal(new Size(96, 109), pad.Size);
				Assert.Equal("1 2 3|4 5 6|7 8 9|* 0 #", string.Join("|", Enumerable.Range(0, 4).Select(
					row => string.Join(" ", Enumerable.Range(0, 3).Select(col => pad[col, row].Text)))));
				Paint(pad).Dispose();
				MatrixButton five = pad[1, 1];
				Assert.Equal(new Rectangle(33, 28, 30, 25), five.Bounds);

				MatrixButtonEventArgs clicked = null;
				object sender = null;
				pad.ButtonClick += (s, e) => { sender = s; clicked = e; };
				// Press only draws the key pressed; the click is raised on release, so clicked is
				// still null after it.
				Press(pad, Center(five.Bounds));
				using (Bitmap bitmap = Paint(pad))
				{
					Assert.True(DrawnPressed(bitmap, five.Bounds));
					Assert.False(DrawnPressed(bitmap, pad[0, 0].Bounds));
				}
				Assert.Null(clicked);
				Release(pad, Center(five.Bounds));
				// Release over the same key raises ButtonClick with the pad as sender and that key
				// in the event args, and the key is drawn idle again.
				Assert.Same(pad, sender);
				Assert.Same(five, clicked.Button);
				Assert.Equal("5", clicked.Button.Text);
				using (Bitmap bitmap = Paint(pad)) Assert.False(DrawnPressed(bitmap, five.Bounds));
			}
		}

		[Fact]
		public void MatrixButtonsClickRaisesItsButtonAndAToggleStaysPressed()
		{
			MatrixButtons buttons = BehindCheck.Create<MatrixButtons>();
			using (Form form = Host(buttons))
			{
				MatrixButton standard = buttons[2, 1];
				// [0, 3] is column 0 of the last of the default 4 rows.
				MatrixButton toggle = buttons[0, 3];
				toggle.Style = MatrixButtonStyle.ToggleButton;
				Paint(buttons).Dispose();
				MatrixButton clicked = null, pushed = null;
				buttons.ButtonClick += (s, e) => clicked = e.Button;
				buttons.ButtonPushedChanged += (s, e) => pushed = e.Button;

				Press(buttons, Center(standard.Bounds));
				using (Bitmap bitmap = Paint(buttons)) Assert.True(DrawnPressed(bitmap, standard.Bounds));
				Release(buttons, Center(standard.Bounds));
				Assert.Same(standard, clicked);
				// A standard button raises ButtonClick but not ButtonPushedChanged.
				Assert.Null(pushed);

				Press(buttons, Center(toggle.Bounds));
				Release(buttons, Center(toggle.Bounds));
				// A toggle raises ButtonPushedChanged and keeps Pushed set after release. It is
				// still drawn pressed, while the standard button is drawn idle.
				Assert.Same(toggle, pushed);
				Assert.True(toggle.Pushed);
				using (Bitmap bitmap = Paint(buttons))
				{
					Assert.True(DrawnPressed(bitmap, toggle.Bounds));
					Assert.False(DrawnPressed(bitmap, standard.Bounds));
				}

				// A press that is released outside the button is no click.
				clicked = null;
				Press(buttons, Center(standard.Bounds));
				Release(buttons, Center(buttons[0, 0].Bounds));
				Assert.Null(clicked);
			}
		}

		[Fact]
		public void LcdMatrixShowsItsTextInTheCharacterCells()
		{
			LcdMatrix lcd = BehindCheck.Create<LcdMatrix>();
			using (Form form = Host(lcd))
			{
				lcd.Text = "Hi 42\nLine two is too long";
				// The default grid is 12 columns by 3 rows. The first text line is padded with
				// blank cells, the second is cut after 12 characters at "Line two is ", and the
				// third row, with no text, is all blank.
				Assert.Equal("Hi 42_______|Line two is |____________", Grid(lcd));
				using (Bitmap bitmap = Paint(lcd))
				{
					Assert.Equal(Glyph('H'), Dots(lcd, bitmap, 0, 0));
					Assert.Equal(Glyph('4'), Dots(lcd, bitmap, 3, 0));
					Assert.Equal(Glyph('L'), Dots(lcd, bitmap, 0, 1));
					// Column 11 of row 1 is the space that ends the cut text, and the blank cell
					// below it paints the same dots as a space.
					Assert.Equal(Glyph(' '), Dots(lcd, bitmap, 11, 1));
					Assert.Equal(Glyph(' '), Dots(lcd, bitmap, 11, 2));
				}
				Assert.NotEqual(Glyph('H'), Glyph('L'));
				// TextLines keeps the whole second line, so the cut happens only in the cells.
				Assert.Equal(new[] { "Hi 42", "Line two is too long" }, lcd.TextLines);
			}
		}

		[Fact]
		public void ChangingRowsOrColumnsKeepsEachButtonAndLedInItsCell()
		{
			MatrixButtons buttons = BehindCheck.Create<MatrixButtons>();
			// Each button is labelled with its starting row and column, so the grids below show
			// which buttons stayed where.
			foreach (MatrixButton button in buttons.Buttons) button.Text = button.RowIndex + "," + button.ColIndex;
			Assert.Equal("0,0 0,1 0,2|1,0 1,1 1,2|2,0 2,1 2,2|3,0 3,1 3,2", Grid(buttons));

			// Dropping a column removes the buttons of column 2 and keeps the rest in their cells.
			buttons.MatrixSettings.ColCount = 2;
			Assert.Equal("0,0 0,1|1,0 1,1|2,0 2,1|3,0 3,1", Grid(buttons));
			// After a column change, a row change still reads the buttons with the present columns.
			buttons.MatrixSettings.RowCount = 3;
			Assert.Equal("0,0 0,1|1,0 1,1|2,0 2,1", Grid(buttons));
			buttons.MatrixSettings.ColCount = 3;
			// Cells added by growing get buttons with empty text, seen as trailing spaces. The
			// buttons dropped earlier do not come back.
			Assert.Equal("0,0 0,1 |1,0 1,1 |2,0 2,1 ", Grid(buttons));
			buttons.MatrixSettings.RowCount = 4;
			// A new row of three empty texts joins to two spaces.
			Assert.Equal("0,0 0,1 |1,0 1,1 |2,0 2,1 |  ", Grid(buttons));

			// MatrixLeds alike: a 2x2 taken to 3 columns, then to 3 rows.
			MatrixLeds leds = BehindCheck.Create<MatrixLeds>();
			leds.MatrixSettings.ColCount = 2;
			leds.MatrixSettings.RowCount = 2;
			MatrixLed[] first = leds.Leds.Cast<MatrixLed>().ToArray();
			// Each LED is read at row * ColCount + col with the present column count and looked up
			// in the first 2 x 2 array. Index i gives its old row i / 2 and column i % 2, and an
			// LED not in that array shows as "__".
			Func<string> grid = () => string.Join("|", Enumerable.Range(0, leds.MatrixSettings.RowCount).Select(row => string.Join(" ",
				Enumerable.Range(0, leds.MatrixSettings.ColCount).Select(col => Array.IndexOf(first, leds.Leds[row * leds.MatrixSettings.ColCount + col]))
				.Select(i => i < 0 ? "__" : i / 2 + "" + i % 2))));
			leds.MatrixSettings.ColCount = 3;
			Assert.Equal("00 01 __|10 11 __", grid());
			leds.MatrixSettings.RowCount = 3;
			Assert.Equal("00 01 __|10 11 __|__ __ __", grid());
		}

		[Fact]
		public void ChangingRowsOrColumnsOfLcdMatrixLaysTheTextOutAgain()
		{
			LcdMatrix lcd = BehindCheck.Create<LcdMatrix>();
			lcd.Text = "ABCDEFGH\nXY";
			// Text keeps both lines, and the cells show the first 4 characters of each in the
			// default 3 rows.
			lcd.MatrixSettings.ColCount = 4;
			Assert.Equal("ABCD|XY__|____", Grid(lcd));
			lcd.MatrixSettings.RowCount = 1;
			Assert.Equal("ABCD", Grid(lcd));
			lcd.MatrixSettings.RowCount = 2;
			lcd.MatrixSettings.ColCount = 6;
			// "EF" shows again at 6 columns, so the cells are laid out anew from Text and not from
			// the earlier cut cells.
			Assert.Equal("ABCDEF|XY____", Grid(lcd));
			// The character at [4, 1] reports the same column and row it is indexed by.
			Assert.Equal(1, lcd[4, 1].RowIndex);
			Assert.Equal(4, lcd[4, 1].ColIndex);
		}

		[Fact]
		public void ButtonsPageListsEachButtonByIndexAndCell()
		{
			MatrixButtons buttons = BehindCheck.Create<MatrixButtons>();
			using (EditorWindow window = Open(buttons))
			{
				ListBox list = AllControls(Page(Root(window).Nodes[0])).OfType<ListBox>().Single();
				// The default 3 x 4 grid gives 12 buttons. Item 5 is row 1, column 2 (5 / 3 and 5
				// % 3), with empty text in the parentheses.
				Assert.Equal(12, list.Items.Count);
				Assert.Equal("5  Row-1  Col-2  ()", list.Items[5]);
			}
		}
		#endregion

		#region Rules
		[Fact]
		public void ResizingSplitsTheSizeIntoCellsAndAutoSizeAddsThemUp()
		{
			MatrixButtons buttons = BehindCheck.Create<MatrixButtons>();
			// Width 3 * (w + 3) - 3 and height 4 * (h + 3) - 3; leftover pixels are dropped.
			buttons.Size = new Size(300, 130);
			// 3 * (w + 3) - 3 = 300 gives w = 98 exactly. 4 * (h + 3) - 3 = 130 gives 33.25, so h
			// = 30 and one pixel is dropped.
			Assert.Equal(98, buttons.MatrixSettings.ColWidth);
			Assert.Equal(30, buttons.MatrixSettings.RowHeight);
			buttons.AutoSize = true;
			// AutoSize adds the cells back up: 3 * 101 - 3 = 300 wide and 4 * 33 - 3 = 129 high.
			Assert.Equal(new Size(300, 4 * 33 - 3), buttons.Size);

			PhonePad pad = BehindCheck.Create<PhonePad>();
			pad.AutoSize = true;
			pad.MatrixSettings.ColSpacing = 5;
			// Column spacing 5 with the 30-pixel keys gives 3 * 35 - 5 = 100, while the height
			// keeps its 109.
			Assert.Equal(new Size(3 * 35 - 5, 109), pad.Size);

			// Cells of Size + spacing pixels, characters of 5x7 cells with one cell between them,
			// no spacing after the last one.
			LcdMatrix lcd = BehindCheck.Create<LcdMatrix>();
			lcd.AutoSize = true;
			lcd.MatrixSettings.ColCount = 4;
			lcd.CellSettings.Size = 3;
			// Four characters of 6 cells, less the last spacing, make 23 cells across, and 3 rows
			// of 8, less one, make 23 down. With 4-pixel cells (Size 3 plus 1) and no spacing
			// after the last, each side is 23 * 4 - 1 = 91.
			Assert.Equal(new Size((4 * 6 - 1) * 4 - 1, (3 * 8 - 1) * 4 - 1), lcd.Size);
		}

		[Fact]
		public void CharacterRowsOutsideTheSetAreBlank()
		{
			LcdCharacterSet set = new LcdCharacterSet();
			Assert.Equal(17, set.GetCharacterRowData('H', 0));
			Assert.Equal(0, set.GetCharacterRowData('H', 7));
			// Rows outside 0 to 6 and codes outside 0 to 255 give 0 instead of an error, as 7, -1
			// and 256 show.
			Assert.Equal(0, set.GetCharacterRowData('H', -1));
			Assert.Equal(0, set.GetCharacterRowData(256, 0));
			Assert.Equal(0, set.GetCharacterRowData(-1, 0));
		}

		[Fact]
		public void ItemsAreCaptionedByTheirCellAndCharactersByTheirType()
		{
			MatrixButtons buttons = BehindCheck.Create<MatrixButtons>();
			buttons.Buttons[7].Text = "Go";
			// Buttons[7] with 3 columns is row 2, column 1. The converter gives its cell and text,
			// and the buttons page list puts the index in front.
			Assert.Equal("Row-2  Col-1  (Go)", TypeDescriptor.GetConverter(buttons.Buttons[7]).ConvertToString(buttons.Buttons[7]));
			// A button outside a matrix reports the first cell.
			Assert.Equal("Row-0  Col-0  ()", TypeDescriptor.GetConverter(typeof(MatrixButton)).ConvertToString(new MatrixButton()));

			LcdMatrix lcd = BehindCheck.Create<LcdMatrix>();
			// An LCD character is captioned by its type name, not by its cell.
			Assert.Equal("LcdMatrixCharacter", TypeDescriptor.GetConverter(lcd[1, 1]).ConvertToString(lcd[1, 1]));
		}
		#endregion
	}
}

/*
 * Holds a default table of 256 character glyphs, each stored as a list of seven integer row
 * values, and returns single row values by character and row index. Construction goes through the
 * inherited DoCreate, and the overrides here supply the parts: CreateObjects allocates the outer
 * list, and SetDefaults fills it through LoadDefault, which sets the size to 5 by 7 and appends
 * each character's rows with AddCharData. GetCharacterRowData is the only public read path, and it
 * returns 0 instead of throwing for any index it cannot serve.
 */
using System.Collections;
using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// Width and Height are stored and reported through property change notifications, but only
	/// LoadDefault fills the glyph rows, and changing the size does not reshape them.
	/// </summary>
	[Description("Contains a LCD characterset.")]
	public class LcdCharacterSet : SubClassBase
	{
		public LcdCharacterSet()
		{
			DoCreate();
		}
		#region Private
		/// <summary>
		/// Backing field for Width, written only by the Width setter, which LoadDefault also goes
		/// through.
		/// </summary>
		int		m_Width;
		/// <summary>
		/// Backing field for Height, written only by the Height setter, which LoadDefault also goes
		/// through.
		/// </summary>
		int		m_Height;

		/// <summary>
		/// Outer list indexed by character number, 0 to 255 after LoadDefault; each element is an
		/// inner ArrayList of boxed int row values, so reads need the casts used in
		/// GetCharacterRowData.
		/// </summary>
		ArrayList	m_CharArray;
		#endregion

		#region Create Objects

		/// <summary>
		/// Allocates the outer list with capacity 256, the count LoadDefault fills; the capacity
		/// only presizes storage, and the list stays empty until LoadDefault adds the inner lists.
		/// </summary>
		protected override void CreateObjects()
		{
			base.CreateObjects ();
			m_CharArray = new ArrayList(256);
		}
		#endregion

		#region Defaults
		protected override void SetDefaults()
		{
			base.SetDefaults ();
				// LoadDefault works on m_CharArray, which only CreateObjects assigns, so
				// CreateObjects must have run before this point or Clear throws a
				// NullReferenceException.
				LoadDefault();
		}

		#region Size
		/// <summary>
		/// Hidden from designer serialization because it only forwards to Width and Height; those
		/// two properties have their own ShouldSerialize and Reset methods, and the designer
		/// persists them instead.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("")]
		[Category("Solvonex")]
		public Size Size
		{
			get { return new Size(Width, Height); }

			// Assigns Width before Height, so a change that alters both raises two separate change
			// notifications, and a listener on Width still sees the old Height.
			set
			{
				Width = value.Width;
				Height = value.Height;
			}
		}

		#endregion

		#region Width
		/// <summary>
		/// The component model finds this method through its ShouldSerialize naming convention; the
		/// decision is left to the base PropertyShouldSerialize, keyed by the name string, so that
		/// string must match the property name exactly.
		/// </summary>
		private bool ShouldSerializeWidth()
		{
			return(PropertyShouldSerialize("Width"));
		}

		/// <summary>
		/// Reset counterpart under the same naming convention, also keyed by the exact property
		/// name string.
		/// </summary>
		private void ResetWidth()
		{
			PropertyReset("Width");
		}

		[Description("")]
		[Category("Solvonex")]
		public int Width
		{
			get
			{
				return ( m_Width );
			}

			set
			{
				// Called on every assignment, even when the value is unchanged, because it runs
				// before the comparison below.
				PropertyUpdateDefault ("Width", value );
				// Comparing against the getter means assigning the current value raises no
				// notification; for example, setting Width to 5 on a set that is already 5 wide
				// only reaches PropertyUpdateDefault.
				if (Width != value )
				{
					m_Width = value;
					DoPropertyChange(this, "Width" );
				}
			}
		}
		#endregion

		#region Height
		private bool ShouldSerializeHeight()
		{
			return(PropertyShouldSerialize("Height"));
		}

		private void ResetHeight()
		{
			PropertyReset("Height");
		}

		[Category("Solvonex")]
		[Description("")]
		public int Height
		{
			get
			{
				return ( m_Height );
			}

			set
			{
				// As with Width, this runs on every assignment, before the change check.
				PropertyUpdateDefault ("Height", value );
				// An unchanged Height leaves the field alone and raises no change notification.
				if (Height != value )
				{
					m_Height = value;
					DoPropertyChange(this, "Height" );
				}
			}
		}
		#endregion

		/// <summary>
		/// Appends rows to the inner list at index instead of replacing it, so calling this twice
		/// for one index leaves fourteen values; LoadDefault avoids that by clearing and rebuilding
		/// every inner list first. The inner list must already exist at index, or the as-cast
		/// yields null and Add throws.
		/// </summary>
		void AddCharData(int index, int[] data)
		{

			for(int ii = 0; ii < data.Length; ii ++)
			{

				(m_CharArray[index] as ArrayList).Add(data[ii]);

			}

		}


		/// <summary>
		/// Rebuilds the whole table: it sets the size to 5 by 7, clears the outer list, adds 256
		/// empty inner lists, then gives each index exactly seven values.
		/// </summary>
		void LoadDefault()
		{

			Width = 5;			Height = 7;			
			// Clearing first makes repeated calls rebuild the table instead of appending a second
			// block of 256 lists after the first.
			m_CharArray.Clear();
			for(int ii = 0; ii < 256; ii++)
			{

				// Capacity 7 matches the seven values that each AddCharData call below supplies.
				m_CharArray.Add(new ArrayList(7));

			}


			// Indices 0 through 32 each get seven zero rows.
			for(int ii = 0; ii < 33; ii++)
				AddCharData(ii, new int[] {0, 0, 0, 0, 0, 0, 0});
			
			AddCharData(33, new int[] {4, 4, 4, 4, 4, 0, 4});
			AddCharData(34, new int[] {10, 10, 0, 0, 0, 0, 0});
			AddCharData(35, new int[] {0, 10, 31, 10, 31, 10, 0});
			AddCharData(36, new int[] {4, 15, 20, 14, 5, 30, 4});
			AddCharData(37, new int[] {25, 26, 2, 4, 8, 11, 19});
			AddCharData(38, new int[] {12, 18, 20, 8, 21, 18, 13});
			AddCharData(39, new int[] {4, 4, 0, 0, 0, 0, 0});
			AddCharData(40, new int[] {2, 4, 8, 8, 8, 4, 2});
			AddCharData(41, new int[] {8, 4, 2, 2, 2, 4, 8});
			AddCharData(42, new int[] {0, 4, 21, 14, 21, 4, 0});
			AddCharData(43, new int[] {0, 4, 4, 31, 4, 4, 0});
			AddCharData(44, new int[] {0, 0, 0, 0, 12, 12, 16});
			AddCharData(45, new int[] { 0, 0, 0, 31, 0, 0, 0});
			AddCharData(46, new int[] { 0, 0, 0, 0, 12, 12, 0});
			AddCharData(47, new int[] {1, 1, 2, 4, 8, 16, 16});
			AddCharData(48, new int[] {14, 17, 19, 21, 25, 17, 14});
			AddCharData(49, new int[] {4, 12, 4, 4, 4, 4, 14});
			AddCharData(50, new int[] {14, 17, 1, 2, 4, 8, 31});
			AddCharData(51, new int[] {14, 17, 1, 6, 1, 17, 14});
			AddCharData(52, new int[] {2, 6, 10, 18, 31, 2, 2});
			AddCharData(53, new int[] {31, 16, 30, 1, 1, 17, 14});
			AddCharData(54, new int[] {14, 17, 16, 30, 17, 17, 14});
			AddCharData(55, new int[] {31, 1, 1, 2, 4, 4, 4});
			AddCharData(56, new int[] {14, 17, 17, 14, 17, 17, 14});
			AddCharData(57, new int[] {14, 17, 17, 15, 1, 17, 14});
			AddCharData(58, new int[] {0, 12, 12, 0, 12, 12, 0});
			AddCharData(59, new int[] {0, 12, 12, 0, 12, 12, 16});
			AddCharData(60, new int[] {2, 4, 8, 16, 8, 4, 2});
			AddCharData(61, new int[] {0, 0, 31, 0, 31, 0, 0});
			AddCharData(62, new int[] {8, 4, 2, 1, 2, 4, 8});
			AddCharData(63, new int[] {14, 17, 1, 2, 4, 0, 4});
			AddCharData(64, new int[] {14, 17, 19, 21, 23, 16, 15});
			AddCharData(65, new int[] {14, 17, 17, 31, 17, 17, 17});
			AddCharData(66, new int[] {30, 17, 17, 30, 17, 17, 30});
			AddCharData(67, new int[] {14, 17, 16, 16, 16, 17, 14});
			AddCharData(68, new int[] {30, 17, 17, 17, 17, 17, 30});
			AddCharData(69, new int[] {31, 16, 16, 30, 16, 16, 31});
			AddCharData(70, new int[] {31, 16, 16, 30, 16, 16, 16});
			AddCharData(71, new int[] {14, 17, 16, 19, 17, 17, 14});
			AddCharData(72, new int[] {17, 17, 17, 31, 17, 17, 17});
			AddCharData(73, new int[] {14, 4, 4, 4, 4, 4, 14});
			AddCharData(74, new int[] {1, 1, 1, 1, 17, 17, 14});
			AddCharData(75, new int[] {17, 18, 20, 24, 20, 18, 17});
			AddCharData(76, new int[] {16, 16, 16, 16, 16, 16, 31});
			AddCharData(77, new int[] {17, 27, 21, 21, 17, 17, 17});
			AddCharData(78, new int[] {17, 25, 21, 19, 17, 17, 17});
			AddCharData(79, new int[] {14, 17, 17, 17, 17, 17, 14});
			AddCharData(80, new int[] {30, 17, 17, 30, 16, 16, 16});
			AddCharData(81, new int[] {14, 17, 17, 17, 17, 14, 1});
			AddCharData(82, new int[] {30, 17, 17, 30, 17, 17, 17});
			AddCharData(83, new int[] {14, 17, 16, 14, 1, 17, 14});
			AddCharData(84, new int[] {31, 4, 4, 4, 4, 4, 4});
			AddCharData(85, new int[] {17, 17, 17, 17, 17, 17, 14});
			AddCharData(86, new int[] {17, 17, 17, 17, 17, 10, 4});
			AddCharData(87, new int[] {17, 17, 17, 17, 21, 27, 17});
			AddCharData(88, new int[] {17, 10, 4, 4, 4, 10, 17});
			AddCharData(89, new int[] {17, 17, 17, 10, 4, 4, 4});
			AddCharData(90, new int[] {31, 1, 2, 4, 8, 16, 31});
			AddCharData(91, new int[] {12, 8, 8, 8, 8, 8, 12});
			AddCharData(92, new int[] {0, 16, 8, 4, 2, 1, 0});
			AddCharData(93, new int[] {6, 2, 2, 2, 2, 2, 6});
			AddCharData(94, new int[] {4, 10, 17, 0, 0, 0, 0});
			AddCharData(95, new int[] {0, 0, 0, 0, 0, 0, 31});
			AddCharData(96, new int[] {6, 4, 2, 0, 0, 0, 0});
			AddCharData(97, new int[] {0, 0, 14, 1, 15, 17, 15});
			AddCharData(98, new int[] {16, 16, 30, 17, 17, 17, 30});
			AddCharData(99, new int[] {0, 0, 15, 16, 16, 16, 15});
			AddCharData(100, new int[] {1, 1, 15, 17, 17, 17, 15});
			AddCharData(101, new int[] {0, 0, 14, 17, 31, 16, 14});
			AddCharData(102, new int[] {3, 4, 31, 4, 4, 4, 4});
			AddCharData(103, new int[] {0, 0, 15, 17, 15, 1, 14});
			AddCharData(104, new int[] {16, 16, 22, 25, 17, 17, 17});
			AddCharData(105, new int[] {4, 0, 12, 4, 4, 4, 14});
			AddCharData(106, new int[] {2, 0, 6, 2, 2, 18, 12});
			AddCharData(107, new int[] {16, 16, 18, 20, 24, 20, 18});
			AddCharData(108, new int[] {12, 4, 4, 4, 4, 4, 14});
			AddCharData(109, new int[] {0, 0, 26, 21, 21, 21, 21});
			AddCharData(110, new int[] {0, 0, 22, 25, 17, 17, 17});
			AddCharData(111, new int[] {0, 0, 14, 17, 17, 17, 14});
			AddCharData(112, new int[] {0, 0, 30, 17, 30, 16, 16});
			AddCharData(113, new int[] {0, 0, 15, 17, 15, 1, 1});
			AddCharData(114, new int[] {0, 0, 11, 12, 8, 8, 8});
			AddCharData(115, new int[] {0, 0, 14, 16, 14, 1, 30});
			AddCharData(116, new int[] {4, 4, 31, 4, 4, 4, 3});
			AddCharData(117, new int[] {0, 0, 17, 17, 17, 19, 13});
			AddCharData(118, new int[] {0, 0, 17, 17, 17, 10, 4});
			AddCharData(119, new int[] {0, 0, 17, 17, 21, 21, 10});
			AddCharData(120, new int[] {0, 0, 17, 10, 4, 10, 17});
			AddCharData(121, new int[] {0, 0, 17, 17, 15, 1, 14});
			AddCharData(122, new int[] {0, 0, 31, 2, 4, 8, 31});
			AddCharData(123, new int[] {3, 4, 4, 8, 4, 4, 3});
			AddCharData(124, new int[] {4, 4, 4, 4, 4, 4, 4} );
			AddCharData(125, new int[] {24, 4, 4, 2, 4, 4, 24});
			AddCharData(126, new int[] {8, 21, 2, 0, 0, 0, 0});
			AddCharData(127, new int[] {0, 0, 0, 0, 0, 0, 0});
			AddCharData(128, new int[] {6, 9, 28, 8, 28, 9, 6});

			// Indices 129 through 160 each get seven zero rows; together with the explicit calls,
			// every one of the 256 indices ends up with exactly seven values.
			for(int ii = 129; ii < 161; ii ++)
				AddCharData(ii, new int[] {0, 0, 0, 0, 0, 0, 0});
			

			AddCharData(161, new int[] {4, 0, 4, 4, 4, 4, 4});
			AddCharData(162, new int[] {4, 15, 20, 20, 20, 15, 4});
			AddCharData(163, new int[] {6, 9, 8, 30, 8, 8, 31});
			AddCharData(164, new int[] {0, 17, 14, 17, 14, 17, 0});
			AddCharData(165, new int[] {17, 10, 31, 4, 31, 4, 4});
			AddCharData(166, new int[] {4, 4, 4, 0, 4, 4, 4});
			AddCharData(167, new int[] {14, 17, 12, 19, 14, 1, 30});
			AddCharData(168, new int[] {10, 0, 0, 0, 0, 0, 0});
			AddCharData(169, new int[] {14, 17, 23, 25, 23, 17, 14});
			AddCharData(170, new int[] {4, 2, 14, 10, 6, 0, 14});
			AddCharData(171, new int[] {0, 0, 9, 18, 9, 0, 0} );
			AddCharData(172, new int[] {0, 0, 0, 14, 2, 0, 0});
			AddCharData(173, new int[] {0, 0, 0, 14, 0, 0, 0});
			AddCharData(174, new int[] {14, 17, 29, 27, 29, 27, 14});
			AddCharData(175, new int[] {31, 0, 0, 0, 0, 0, 0});
			AddCharData(176, new int[] {6, 9, 6, 0, 0, 0, 0});
			AddCharData(177, new int[] {0, 4, 14, 4, 0, 14, 0});
			AddCharData(178, new int[] {12, 2, 4, 8, 14, 0, 0});
			AddCharData(179, new int[] {12, 2, 4, 2, 12, 0, 0});
			AddCharData(180, new int[] {7, 6, 8, 0, 0, 0, 0});
			AddCharData(181, new int[] {0, 17, 17, 17, 25, 22, 16});
			AddCharData(182, new int[] {15, 29, 29, 13, 5, 5, 5});
			AddCharData(183, new int[] {0, 0, 0, 4, 0, 0, 0});
			AddCharData(184, new int[] {0, 0, 0, 0, 4, 2, 12});
			AddCharData(185, new int[] {4, 12, 4, 4, 4, 0, 0});
			AddCharData(186, new int[] {14, 10, 14, 0, 14, 0, 0});
			AddCharData(187, new int[] {0, 0, 18, 9, 18, 0, 0});
			AddCharData(188, new int[] {9, 10, 4, 11, 21, 7, 1});
			AddCharData(189, new int[] {17, 18, 4, 14, 17, 2, 7});
			AddCharData(190, new int[] {24, 9, 26, 5, 11, 23, 1});
			AddCharData(191, new int[] {4, 0, 4, 8, 16, 17, 14});
			AddCharData(192, new int[] { 8, 4, 14, 17, 31, 17, 17} );
			AddCharData(193, new int[] { 2, 4, 14, 17, 31, 17, 17} );
			AddCharData(194, new int[] { 4, 10, 14, 17, 31, 17, 17} );
			AddCharData(195, new int[] { 13, 18, 14, 17, 31, 17, 17} );
			AddCharData(196, new int[] { 10, 0, 14, 17, 31, 17, 17} );
			AddCharData(197, new int[] { 4, 0, 14, 17, 31, 17, 17} );
			AddCharData(198, new int[] { 11, 20, 20, 22, 28, 20, 23} );
			AddCharData(199, new int[] { 15, 16, 16, 16, 15, 2, 14} );
			AddCharData(200, new int[] { 8, 4, 31, 16, 30, 16, 31} );
			AddCharData(201, new int[] { 2, 4, 31, 16, 30, 16, 31} );
			AddCharData(202, new int[] { 4, 10, 31, 16, 30, 16, 31} );
			AddCharData(203, new int[] { 10, 0, 31, 16, 30, 16, 31} );
			AddCharData(204, new int[] { 8, 4, 14, 4, 4, 4, 14} );
			AddCharData(205, new int[] { 2, 4, 14, 4, 4, 4, 14} );
			AddCharData(206, new int[] { 4, 10, 14, 4, 4, 4, 14} );
			AddCharData(207, new int[] { 10, 0, 14, 4, 4, 4, 14} );
			AddCharData(208, new int[] { 14, 9, 9, 29, 9, 9, 14} );
			AddCharData(209, new int[] { 13, 18, 17, 25, 21, 19, 17} );
			AddCharData(210, new int[] { 8, 4, 14, 17, 17, 17, 14} );
			AddCharData(211, new int[] { 2, 4, 14, 17, 17, 17, 14} );
			AddCharData(212, new int[] { 4, 10, 14, 17, 17, 17, 14} );
			AddCharData(213, new int[] { 13, 22, 14, 17, 17, 17, 14} );
			AddCharData(214, new int[] { 10, 0, 14, 17, 17, 17, 14} );
			AddCharData(215, new int[] { 0, 0, 0, 10, 4, 10, 0} );
			AddCharData(216, new int[] { 1, 14, 19, 21, 25, 14, 16} );
			AddCharData(217, new int[] { 8, 4, 17, 17, 17, 17, 14} );
			AddCharData(218, new int[] { 2, 4, 17, 17, 17, 17, 14} );
			AddCharData(219, new int[] { 4, 10, 17, 17, 17, 17, 14} );
			AddCharData(220, new int[] { 10, 0, 17, 17, 17, 17, 14} );
			AddCharData(221, new int[] { 2, 4, 17, 17, 10, 4, 4} );
			AddCharData(222, new int[] { 28, 8, 14, 9, 14, 8, 28} );
			AddCharData(223, new int[] { 14, 17, 30, 18, 17, 25, 22} );
			AddCharData(224, new int[] { 8, 4, 14, 1, 15, 17, 15} );
			AddCharData(225, new int[] { 2, 4, 14, 1, 15, 17, 15} );
			AddCharData(226, new int[] { 4, 10, 14, 1, 15, 17, 15} );
			AddCharData(227, new int[] { 13, 18, 14, 1, 15, 17, 15} );
			AddCharData(228, new int[] { 10, 0, 14, 1, 15, 17, 15} );
			AddCharData(229, new int[] { 4, 0, 14, 1, 15, 17, 15} );
			AddCharData(230, new int[] { 0, 0, 26, 5, 15, 20, 15} );
			AddCharData(231, new int[] { 0, 15, 16, 16, 15, 2, 14} );
			AddCharData(232, new int[] { 8, 4, 14, 17, 31, 16, 15} );
			AddCharData(233, new int[] { 2, 4, 14, 17, 31, 16, 15} );
			AddCharData(234, new int[] { 4, 10, 14, 17, 31, 16, 15} );
			AddCharData(235, new int[] { 10, 0, 14, 17, 31, 16, 15} );
			AddCharData(236, new int[] { 8, 4, 0, 4, 4, 4, 4} );
			AddCharData(237, new int[] { 2, 4, 0, 4, 4, 4, 4} );
			AddCharData(238, new int[] { 4, 10, 0, 4, 4, 4, 4} );
			AddCharData(239, new int[] { 0, 10, 0, 4, 4, 4, 4} );
			AddCharData(240, new int[] { 19, 12, 18, 14, 17, 17, 14} );
			AddCharData(241, new int[] { 13, 18, 0, 22, 25, 17, 17} );
			AddCharData(242, new int[] { 8, 4, 0, 14, 17, 17, 14} );
			AddCharData(243, new int[] { 2, 4, 0, 14, 17, 17, 14} );
			AddCharData(244, new int[] { 4, 10, 0, 14, 17, 17, 14} );
			AddCharData(245, new int[] { 13, 22, 0, 14, 17, 17, 14} );
			AddCharData(246, new int[] { 10, 0, 0, 14, 17, 17, 14} );
			AddCharData(247, new int[] { 0, 4, 0, 31, 0, 4, 0} );
			AddCharData(248, new int[] { 1, 14, 17, 17, 17, 14, 16} );
			AddCharData(249, new int[] { 8, 4, 0, 17, 17, 19, 13} );
			AddCharData(250, new int[] { 2, 4, 0, 17, 17, 19, 13} );
			AddCharData(251, new int[] { 4, 10, 0, 17, 17, 19, 13} );
			AddCharData(252, new int[] { 10, 0, 0, 17, 17, 19, 13} );
			AddCharData(253, new int[] { 2, 4, 17, 17, 15, 1, 6} );
			AddCharData(254, new int[] { 16, 28, 18, 18, 28, 16, 16} );
			AddCharData(255, new int[] { 10, 0, 17, 17, 15, 1, 14} );


		}

		/// <summary>
		/// Returns the stored value for one row of one character, or 0 whenever either index falls
		/// outside the table, so a caller cannot tell an out-of-range request from a row stored as
		/// 0. For example, (300, 0) fails the check against maxcount 255 and returns 0, while (65,
		/// 7) passes the character checks but 7 is past the last row index 6, so it also returns 0.
		/// </summary>
		public int GetCharacterRowData(int characterIndex, int rowIndex)
		{

			ArrayList list;
            // Highest valid character index, which is 255 once LoadDefault has run; on an empty
            // outer list it is -1, so every characterIndex is rejected.
            int maxcount = m_CharArray.Count - 1;

            if (characterIndex < 0)
				return(0);

			if (rowIndex < 0)
				return(0);

            if (characterIndex > maxcount)
				return(0);

			list = (ArrayList)m_CharArray[characterIndex];

			// Guards against an element stored as null; the table LoadDefault builds never
			// contains one, but the cast above would pass a null through without throwing.
			if (list == null)
                return 0;

            if (rowIndex > (list.Count - 1))
                return 0;

			// Unboxes the stored value; AddCharData added each element as an int, so the cast
			// succeeds.
			return((int)list[rowIndex]);

		}


		#endregion
	}
}

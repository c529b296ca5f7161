/*
 * Holds the twelve keys of a phone keypad as matrix buttons, in the fixed order 1–9, then *, 0 and
 * #. Reset rebuilds that set, and both constructors turn off AllowEdit.
 */
using System.ComponentModel.Design;
using System.Drawing.Text;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Drawing.Imaging;
using Solvonex.Interfaces;
using Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex;

namespace Solvonex.Classes
{
	#region PhonePadButtonCollection

	public class PhonePadButtonCollection : MatrixButtonCollection
	{
		#region Public Functs

		public PhonePadButtonCollection() : base( null )
		{
			// AllowEdit is turned off in both constructors, so the parameterless form behaves the
			// same as the one given an owner.
			AllowEdit = false;
		}

		public PhonePadButtonCollection( IComponentBase componentBase ) : base( componentBase )
		{
			AllowEdit = false;
		}

		public override void Reset()
		{
			// Clear runs first, so a repeated Reset gives exactly twelve buttons. The list order
			// matters because PhonePad finds a button at index Row * 3 + Col. For example, index
			// 10 ("0") is row 3, column 1, and index 9 ("*") is row 3, column 0.
			Clear();
			Add( new MatrixButton() );
			this[ 0 ].Text = "1";
			Add( new MatrixButton() );
			this[ 1 ].Text = "2";
			Add( new MatrixButton() );
			this[ 2 ].Text = "3";
			Add( new MatrixButton() );
			this[ 3 ].Text = "4";
			Add( new MatrixButton() );
			this[ 4 ].Text = "5";
			Add( new MatrixButton() );
			this[ 5 ].Text = "6";
			Add( new MatrixButton() );
			this[ 6 ].Text = "7";
			Add( new MatrixButton() );
			this[ 7 ].Text = "8";
			Add( new MatrixButton() );
			this[ 8 ].Text = "9";
			Add( new MatrixButton() );
			this[ 9 ].Text = "*";
			Add( new MatrixButton() );
			this[ 10 ].Text = "0";
			Add( new MatrixButton() );
			this[ 11 ].Text = "#";
		}
		#endregion
	}

		#endregion
}

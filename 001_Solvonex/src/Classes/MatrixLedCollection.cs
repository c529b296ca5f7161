/*
 * Holds a matrix's LEDs in a flat list and turns an LED's list position into its row and column.
 * Each LED reaches these lookups through IMatrixCollection, whose explicit members forward to the
 * private GetRowIndex and GetColIndex. Those lookups use the owning component's ColCount, provided
 * that component is an IMatrixControl.
 */
using System;
using System.Collections;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
    public class MatrixLedCollection : CollectionBase, Solvonex.Interfaces.IMatrixCollection
    {
        protected override PlugInStandard GetPlugIn()
		{
			return new MatrixLedCollectionEditorPlugIn(); 
		}

		protected override string GetPlugInTitle()
		{
			return "Led Collection";
		}

        #region IMatrixCollection Members

        int Solvonex.Interfaces.IMatrixCollection.GetRowIndex(object instance)
        {
            return GetRowIndex(instance);
        }

        int Solvonex.Interfaces.IMatrixCollection.GetColIndex(object instance)
        {
            return GetColIndex(instance);
        }

        #endregion

        #region Constructors
		public MatrixLedCollection()
            : base(null)
        {
			AllowEdit = false;
		}

		public MatrixLedCollection(IComponentBase componentBase)
			: base(componentBase)
        {
			AllowEdit = false;
		}
		#endregion
		
		#region Properties
		public MatrixLed this[int index]
		{
			// An entry that is not a MatrixLed comes back as null because of the as cast.
			get { return this.List[index] as MatrixLed; }
			set	{ this.List[index] = value; }
		}
		#endregion

        #region Methods
		public void CopyTo(MatrixLed[] array, int index)
		{
			((ICollection)this).CopyTo(array, index);
		}

		public int Add(MatrixLed value)
		{
			return (this.List.Add(value));
		}

		public void Insert(int index, MatrixLed value)
		{
			this.List.Insert(index, value);
		}

		public void Remove(MatrixLed value)
		{
			this.List.Remove(value);
		}

		public int IndexOf(MatrixLed value)
		{
			return (this.List.IndexOf(value));
		}

		public bool Contains(MatrixLed value)
		{
			return(this.List.Contains(value));
		}

		public override void Reset()
		{

		}
 
		/// <summary>
		/// Finds the LED with IndexOf, then maps that position through Math2.Row using the owner's
		/// ColCount. Each failure case returns 0, the same value as the first row: a missing owner,
		/// an owner that is not an IMatrixControl, or an LED absent from the list.
		/// </summary>
		private int GetRowIndex(object instance)
		{
			if (ComponentBase == null) return 0;

			IMatrixControl matrixControl = ComponentBase as IMatrixControl;
			if (matrixControl == null) return 0;

			int index = IndexOf(instance as MatrixLed);
			if (index == -1) return 0;

			return Math2.Row(index, matrixControl.ColCount);
		}

		private int GetColIndex(object instance)
		{
			 if (ComponentBase == null) return 0;

			 IMatrixControl matrixControl = ComponentBase as IMatrixControl;
			 if (matrixControl == null) return 0;

			 int index = IndexOf(instance as MatrixLed);
			 if(index == -1) return 0;

			 return Math2.Col(index, matrixControl.ColCount);
		}
		#endregion
	}
}

using System;
using System.Collections;
using System.Windows.Forms;
using System.ComponentModel;
using Solvonex;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Design;

namespace Solvonex.Classes
{
       /// <summary>
	/// Class defining a collection of MatrixButton objects. This is used internally by various controls to define button like objects.
	/// </summary>
	public class MatrixButtonCollection : CollectionBase, IMatrixCollection
	{
		/// Overridden method to retrieve the plugin. 
		protected override PlugInStandard GetPlugIn()
        {
			return new MatrixButtonCollectionEditorPlugIn();
		}
		/// Overridden method to retrieve the collection title. 
		protected override string GetPlugInTitle()
        {
			return "Button Collection";
		}
		// Row Index, used for the Plugin Editor
		int IMatrixCollection.GetRowIndex(object instance)
        {
			return GetRowIndex(instance);
		}
		// Col Index, used for the Plugin Editor
		int IMatrixCollection.GetColIndex(object instance)
        {
			return GetColIndex(instance);
		}
		/// <summary>
		/// Class Contructor
		/// </summary>
		public MatrixButtonCollection() : base(null)
        {
			// Editing is switched off in both constructors, so the editor works on the buttons the
			// matrix generates rather than on free edits of the list.
			AllowEdit = false;
		}
		/// <summary>
		/// Class Contructor
		/// </summary>
		public MatrixButtonCollection(IComponentBase componentBase) : base(componentBase)
        {
			AllowEdit = false;
		}
		/// Default access method for the collection
        public MatrixButton this [int index]
		{
			get
			{ 
				// An entry that is not a MatrixButton comes back as null instead of throwing.
				return List[index] as MatrixButton;
			}
			set
			{
				List[index] = value;
			}
		}
		/// <summary>
		/// Copy contents of collection to an array.
		/// </summary>
		/// <param name="array">Output array.</param>
		/// <param name="index">Source start index.</param>
		public void CopyTo(MatrixButton[] array, int index) 
        {
			((ICollection)this).CopyTo(array, index);
		}
		/// <summary>
		/// Add an object to the collection.
		/// </summary>
		/// <param name="value">Object to add.</param>
		/// <returns>Collection index of newly added object.</returns>
		public int Add(MatrixButton value)
        {
			return List.Add(value); 
		}
		/// <summary>
		/// Insert an object to the collection.
		/// </summary>
		/// <param name="index">Insert Location.</param>
		/// <param name="value">Object to add.</param>
		public void Insert(int index, MatrixButton value)
        {
			List.Insert(index, value); 
		}
		/// <summary>
		/// Remove an object from the collection.
		/// </summary>
		/// <param name="value">Object to remove.</param>
		public void Remove(MatrixButton value)
        {
			List.Remove(value); 
		}
		/// <summary>
		/// Retrieve the index of an object from the collection.
		/// </summary>
		/// <param name="value">Object to retrieve.</param>
		/// <returns>Collection index.</returns>
		public int IndexOf(MatrixButton value) 
        {
			return List.IndexOf(value);
		}
		/// <summary>
		/// Check to see if an object is inside the collection.
		/// </summary>
		/// <param name="value">Object to check.</param>
		/// <returns>true if the object is found.</returns>
		public bool Contains(MatrixButton value) 
        {
			return List.Contains(value);
		}
		/// <summary>
		/// Reset the collection.
		/// </summary>
		public override void Reset()
        {
		}
		/// Internal Method to retrieve the Row index for the PlugIn Editor use. 
		private int GetRowIndex(object instance)
		{
			// With no owning control, or an owner that is not a matrix control, every button
			// reports row and column zero.
			if(ComponentBase == null) return 0;
			IMatrixControl iMatrixControl = ComponentBase as IMatrixControl;
			if(iMatrixControl == null) return 0;
			int index = IndexOf(instance as MatrixButton);
			// A button that is not in this collection also reports zero, so the editor cannot tell
			// it apart from the first cell.
			if(index == -1) return 0;
			// Buttons are stored row by row, so the row comes from the flat index and the owner's
			// current column count.
			return Math2.Row(index, iMatrixControl.ColCount);
		}
		/// Internal Method to retrieve the Col index for the PlugIn Editor use. 
		private int GetColIndex(object instance)
		{
			if(ComponentBase == null) return 0;
			IMatrixControl iMatrixControl = ComponentBase as IMatrixControl;
			if(iMatrixControl == null) return 0;
			int index = IndexOf(instance as MatrixButton);
			if(index == -1) return 0;
			return Math2.Col(index, iMatrixControl.ColCount);
		}
	}
}

/*
 * Stores the characters of an LcdMatrix in one flat list and answers row and column queries. It
 * finds an item's position and passes that position, with the owner's column count, to Math2. The
 * explicit IMatrixCollection members forward to the private lookups that
 * LcdMatrixCharacter.RowIndex and ColIndex call.
 */
using System;
using System.Collections;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	public class LcdMatrixCharacterCollection : CollectionBase, Solvonex.Interfaces.IMatrixCollection
	{
		int Solvonex.Interfaces.IMatrixCollection.GetRowIndex(object instance) {return GetRowIndex(instance);}
		int Solvonex.Interfaces.IMatrixCollection.GetColIndex(object instance) {return GetColIndex(instance);}

		/// <summary>
		/// Without a component base there is no owner to supply a column count, so both index
		/// lookups return 0.
		/// </summary>
		public LcdMatrixCharacterCollection() : base(null)
		{
			
		}
		public LcdMatrixCharacterCollection(IComponentBase componentBase) : base(componentBase)
		{
			
		}

		public LcdMatrixCharacter this[int index]
		{
			get
			{
			    return List[index] as LcdMatrixCharacter;
			}
			set
			{
				List[index] = value;
			}
		}
		
		public void CopyTo(LcdMatrixCharacter[] array, int index) { ((System.Collections.ICollection) this).CopyTo(array, index);}
		public int Add(LcdMatrixCharacter value) { return List.Add(value);}
		public void Insert(int index, LcdMatrixCharacter value) { List.Insert(index, value);	}
		public void Remove(LcdMatrixCharacter value) { List.Remove(value); }
		
		public int IndexOf(LcdMatrixCharacter value) { return List.IndexOf(value); }
		public bool Contains(LcdMatrixCharacter value) { return List.Contains(value); }

		private int GetRowIndex(object instance)
		{
            // Returns 0 when there is no owner, when the owner is not an IMatrixControl, or when
            // the item is not in the list, so a result of 0 does not tell these cases apart from a
            // genuine first row.
            if (ComponentBase == null) return 0;
			Solvonex.Interfaces.IMatrixControl matrixControl = ComponentBase as Solvonex.Interfaces.IMatrixControl;
            if (matrixControl == null) return 0;

            int index = this.IndexOf(instance as LcdMatrixCharacter);

			if (index == -1)
				return 0;
            return Math2.Row(index, matrixControl.ColCount);
		}
		/// <summary>
		/// Uses the same lookup and the same zero fallbacks as GetRowIndex and differs only in the
		/// final Math2 call.
		/// </summary>
		private int GetColIndex(object instance)
		{
            if (ComponentBase == null) return 0;
			Solvonex.Interfaces.IMatrixControl matrixControl = ComponentBase as Solvonex.Interfaces.IMatrixControl;
            if (matrixControl == null) return 0;

            int index = this.IndexOf(instance as LcdMatrixCharacter);

			if (index == -1)
				return 0;
            return Math2.Col(index, matrixControl.ColCount);
		}
	}
}

/*
 * Gives a MatrixLed a string form made of its row, column and Text; every other conversion is left
 * to CollectionItemConverter.
 */
using System;
using System.Globalization;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.ComponentModel.Design.Serialization;
using Solvonex.Classes;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
    public class MatrixLedTypeConverter : CollectionItemConverter
    {
			#region Constructors
		public MatrixLedTypeConverter()
		{
		}

		#endregion
		
        #region Methods

		public override object ConvertTo( ITypeDescriptorContext context, CultureInfo culture, object value,  Type destinationType )
		{
			// to a string
			if (destinationType == typeof(String))
			{
				// The numbers use the invariant culture; for example, an LED in row 1, column 4
				// with Text "A" reads "Row-1  Col-4  (A)".
				return "Row-" + ((MatrixLed)value).RowIndex.ToString(CultureInfo.InvariantCulture) + "  Col-" + ((MatrixLed)value).ColIndex.ToString(CultureInfo.InvariantCulture) + "  (" + ((MatrixLed)value).Text + ")";
			}
			
			return base.ConvertTo( context, culture, value, destinationType );
		}
		#endregion
	}
}

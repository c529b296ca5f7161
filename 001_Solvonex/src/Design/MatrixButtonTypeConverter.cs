/*
 * Shows a MatrixButton in designer lists as its row, column and text, for example "Row-1  Col-3
 * (Stop)". Numbers use the invariant culture so they do not vary by locale.
 */
using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms.Design;
using Solvonex.Instrumentation.Professional;
using Solvonex.Classes;

namespace Solvonex.Design {
	public class MatrixButtonTypeConverter: CollectionItemConverter  {
		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType) {
			if (destinationType == typeof(System.String)) {
				return "Row-" + (value as MatrixButton).RowIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) + "  Col-" + (value as MatrixButton).ColIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) + "  (" + (value as MatrixButton).Text + ")";
			}
			// Any target type other than string is handled by CollectionItemConverter.
			return base.ConvertTo(context, culture, value, destinationType);
		}
	}
}

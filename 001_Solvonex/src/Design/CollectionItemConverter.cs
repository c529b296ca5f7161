using System;
using System.ComponentModel;
using System.Globalization;

using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// Gives a collection item its caption in the collection editor list: the title of the item's
	/// editor page, or the name of its type.
	/// </summary>
	public class CollectionItemConverter : TypeConverter
	{
		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
		{
			if (destinationType == typeof(string) && value != null)
			{
				SubClassBase item = value as SubClassBase;
				if (item != null) return item.PlugInTitle;
				return value.GetType().Name;
			}
			return base.ConvertTo(context, culture, value, destinationType);
		}
	}
}

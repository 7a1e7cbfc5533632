/*
 * Lets the designer edit skSplit values. ConvertTo formats the value's four side values into a
 * string through a format template. ConvertFrom parses a comma-separated string of one or four
 * integers. CreateInstance rebuilds a value from property-grid sub-property entries. GetProperties
 * exposes those sub-properties in the type's default order.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Globalization;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
	public class skSplitConverter : TypeConverter
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
		{
			return destinationType == typeof(string) || base.CanConvertTo(context, destinationType);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
		{
			// Values that are not skSplit, and destinations other than string, fall through to the
			// base conversion.
			if (value is skSplit)
			{
				skSplit skSplit = (skSplit)value;
				if (destinationType == typeof(string))
				{
					return string.Format((string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(488918), new object[]
					{
						skSplit.Left,
						skSplit.Top,
						skSplit.Right,
						skSplit.Bottom
					});
				}
			}
			return base.ConvertTo(context, culture, value, destinationType);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			return sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
		{
			if (value is string)
			{
				// The split is always on a comma, regardless of culture. "1" builds a uniform
				// skSplit, while "2,2,3,3" builds one from the four parts in order.
				string[] array = ((string)value).Split(new char[]
				{
					','
				});
				if (array.Length == 1)
				{
					return new skSplit(int.Parse(array[0].Trim()));
				}
				if (array.Length == 4)
				{
					return new skSplit(int.Parse(array[0].Trim()), int.Parse(array[1].Trim()), int.Parse(array[2].Trim()), int.Parse(array[3].Trim()));
				}
			}
			// Two or three parts, or non-string input, go to the base ConvertFrom, which does not
			// convert them.
			return base.ConvertFrom(context, culture, value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override object CreateInstance(ITypeDescriptorContext context, IDictionary propertyValues)
		{
			if (propertyValues == null)
			{
				throw new ArgumentNullException((string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563144));
			}
			if (context == null)
			{
				throw new ArgumentNullException((string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(540546));
			}
			// Reads the current value through the context's property descriptor, so
			// context.PropertyDescriptor must be set.
			skSplit skSplit = (skSplit)context.PropertyDescriptor.GetValue(context.Instance);
			// This test runs the opposite way to the one in skBorderRadiusConverter. An unchanged
			// entry under the first key means a side was edited, so the four side entries are
			// used. For example, a current All of 2 with an entry of 2 takes the four-value
			// branch, while an entry of 6 gives new skSplit(6).
			if (skSplit.All == (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(177044)]))
			{
				return new skSplit((int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(428808)]), (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(428834)]), (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(428820)]), (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(428844)]));
			}
			return new skSplit((int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(177044)]));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool GetCreateInstanceSupported(ITypeDescriptorContext context)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
		{
			// No sort is applied, so sub-properties appear in the type's default descriptor order.
			return TypeDescriptor.GetProperties(typeof(skSplit), attributes);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool GetPropertiesSupported(ITypeDescriptorContext context)
		{
			return true;
		}
	}
}

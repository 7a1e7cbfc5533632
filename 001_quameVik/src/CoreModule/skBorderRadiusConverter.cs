/*
 * Lets the designer edit and serialize skBorderRadius values. Text is parsed as four integers
 * split by the culture's list separator. For code generation it emits an InstanceDescriptor that
 * picks the one-argument constructor when All holds a value, or the four-corner constructor
 * otherwise. When sub-properties are edited in a property grid, CreateInstance rebuilds the value.
 * GetProperties lists those sub-properties in a fixed key order.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skBorderRadiusConverter : TypeConverter
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			// Only strings are accepted as input; any other source type reports false.
			return sourceType == typeof(string);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
		{
			return destinationType == typeof(string) || destinationType == typeof(InstanceDescriptor);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
		{
			if (value != null && value is string)
			{
				if (culture == null)
				{
					culture = CultureInfo.CurrentCulture;
				}
				// With a null culture the current culture's list separator is used. Input needs at
				// least four parts: fewer throws IndexOutOfRangeException, non-numeric parts throw
				// FormatException, and extra parts are ignored. For example, "2, 2, 3, 3" with a
				// comma separator trims to (2, 2, 3, 3).
				string[] array = ((string)value).Split(culture.TextInfo.ListSeparator.ToCharArray());
				return new skBorderRadius(int.Parse(array[0].Trim()), int.Parse(array[1].Trim()), int.Parse(array[2].Trim()), int.Parse(array[3].Trim()));
			}
			return base.ConvertFrom(context, culture, value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
		{
			try
			{
				// A value that is not an skBorderRadius fails this cast. The catch logs it, shows
				// a message box, and then falls through to the base conversion.
				skBorderRadius skBorderRadius = (skBorderRadius)value;
				if (destinationType == typeof(InstanceDescriptor))
				{
					Type[] types;
					object[] arguments;
					// An All of -1 is taken to mean there is no single radius. In that case the
					// four corners are passed in TopLeft, TopRight, BottomRight, BottomLeft order,
					// which must match an existing four-int constructor or GetConstructor returns
					// null.
					if (skBorderRadius.All != -1)
					{
						types = new Type[]
						{
							typeof(int)
						};
						arguments = new object[]
						{
							skBorderRadius.All
						};
					}
					else
					{
						types = new Type[]
						{
							typeof(int),
							typeof(int),
							typeof(int),
							typeof(int)
						};
						arguments = new object[]
						{
							skBorderRadius.TopLeft,
							skBorderRadius.TopRight,
							skBorderRadius.BottomRight,
							skBorderRadius.BottomLeft
						};
					}
					return new InstanceDescriptor(typeof(skBorderRadius).GetConstructor(types), arguments);
				}
			}
			catch (Exception ex)
			{
				ProjectDataObject.DebugMessage(ex.ToString());
				MessageBox.Show(ex.ToString());
			}
			// String destinations, and InstanceDescriptor requests that failed, are handled by the
			// base TypeConverter.
			return base.ConvertTo(context, culture, value, destinationType);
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
			skBorderRadius skBorderRadius = (skBorderRadius)context.PropertyDescriptor.GetValue(context.Instance);
			// If the entry under the first key differs from the current All, that entry was
			// edited, so a uniform radius is built from it. For example, a current All of 3 with
			// an entry of 5 gives new skBorderRadius(5). Otherwise the four corner entries are
			// used.
			if (skBorderRadius.All != (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(177044)]))
			{
				return new skBorderRadius((int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(177044)]));
			}
			return new skBorderRadius((int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563410)]), (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563428)]), (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563448)]), (int)RuntimeHelpers.GetObjectValue(propertyValues[qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563474)]));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool GetCreateInstanceSupported(ITypeDescriptorContext context)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
		{
			// The same five keys read by CreateInstance. Sort places them first, in this order, in
			// the property grid.
			string[] propOrders = new string[]
			{
				(string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(177044),
				(string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563410),
				(string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563428),
				(string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563448),
				(string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(563474)
			};
			return TypeDescriptor.GetProperties(typeof(skBorderRadius), attributes).Sort(propOrders);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override bool GetPropertiesSupported(ITypeDescriptorContext context)
		{
			return true;
		}
	}
}

using System;
using MiviTro.Geometry;
using System.ComponentModel;
using System.Globalization;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Same as DoubleLinearConverter but always uses the default linear units regardless of user units
	/// </summary>
	public class DoubleLinearConverterDecimalDefault : DoubleLinearConverter
	{
		/// <summary>
		/// Ignores the instance's units entirely, so lengths always use the default format.
		/// </summary>
		protected override LUnits getLunits(LUnits inputUnits)
		{
			return LUnits.DefaultTypeConverter;
		}
	}

	/// <summary>
	/// Double to linear format converter.
	/// This converter purpose is to show double linear values in UNITS format e.g. 2.5 becomes 2'6" etc.
	/// </summary>
	public class DoubleLinearConverter : TypeConverter
	{
		/// <summary>
		/// Allow derived type converters to override any requested instance unit type for attemoted type conversion
		/// </summary>
		/// <param name="inputUnits"></param>
		/// <returns></returns>
		protected virtual LUnits getLunits(LUnits inputUnits)
		{
			// The base uses the instance's units as given.
			return inputUnits;
		}

		/// <summary>
		/// Get value type can be converted from its existing form
		/// </summary>
		/// <param name="context"></param>
		/// <param name="destinationType"></param>
		/// <returns></returns>
		public override bool CanConvertTo(ITypeDescriptorContext? context, Type destinationType)
		{
			// Without a context there is no instance to read units from, so conversion to string
			// is refused.
			if (context == null) return false;
			if (destinationType == typeof(String)) return true;
			return base.CanConvertTo(context, destinationType);
		}

		/// <summary>
		/// Convert from double to string type
		/// </summary>
		/// <param name="context"></param>
		/// <param name="culture"></param>
		/// <param name="value"></param>
		/// <param name="destinationType"></param>
		/// <returns></returns>
		public override object? ConvertTo(ITypeDescriptorContext? context, CultureInfo? culture, object? value, Type destinationType)
		{
			string ret;
			if (value is double)
			{
				try
				{
					double inValue = (double)value;
					IUnits? utypetmp;
					// When several objects are selected the instance is an array, and the first
					// object's units are used.
					if (context.Instance is Array) utypetmp = ((object[])context.Instance)[0] as IUnits;
					else utypetmp = context.Instance as IUnits;
					if (utypetmp != null && utypetmp.lunits != null)
					{
						ret = getLunits(utypetmp.lunits).FormatLength(inValue);
					}
					else
					{
						// The default units still pass through getLunits, so an override applies
						// to them too.
						ret = getLunits(LUnits.DefaultTypeConverter).FormatLength(inValue);
					}
					return ret;
				} catch { }
			}
			// Non-double values, and any exception above (including one from a null context), end
			// here as "0".
			ret = "0";
			return ret;
		}

		/// <summary>
		/// Can convert from
		/// </summary>
		/// <param name="context"></param>
		/// <param name="sourceType"></param>
		/// <returns></returns>
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			if (context == null) return false;
			if (sourceType == typeof(String)) return true;
			return base.CanConvertFrom(context, sourceType);
		}

		/// <summary>
		/// Convert to double from passed type
		/// </summary>
		/// <param name="context"></param>
		/// <param name="culture"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
		{

			if (value is String)
			{
				try
				{
					double my_double = 0.0;
					IUnits? utypetmp;
					if (context.Instance is Array) utypetmp = ((object[])context.Instance)[0] as IUnits;
					else utypetmp = context.Instance as IUnits;
					if (utypetmp != null && utypetmp.lunits != null)
					{
						String input_value = (String)value;
						my_double = getLunits(utypetmp.lunits).LengthFromString(input_value);
					}
					else
					{
						String input_value = (String)value;
						// Same fallback through getLunits as in ConvertTo.
						my_double = getLunits(LUnits.DefaultTypeConverter).LengthFromString(input_value);
					}
					return my_double;
				} catch
				{
					// Any parse failure is rethrown as NotSupportedException naming the input
					// text.
					throw new NotSupportedException("Can not convert '" + (String)value + "' to distance");
				}
			}

			return 0;
		}
	}
}

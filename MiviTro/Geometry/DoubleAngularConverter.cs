using System;
using System.ComponentModel;
using System.Globalization;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Double to angular format converter.
	/// This converter purpose is to show double angle values in <see cref="AUnits"/> format e.g. 180d becomes 180d 00'00" etc.
	/// </summary>
	public class DoubleAngularConverter : TypeConverter
	{
		/// <summary>
		/// Allow for derived type converters to override the units used for attempted type conversion
		/// </summary>
		/// <param name="inputUnits"></param>
		/// <returns></returns>
		protected virtual AUnits getAunits(AUnits inputUnits)
		{
			// The base uses the instance's units as given. Null makes ConvertTo and ConvertFrom
			// fall back to the default angular units.
			return inputUnits;
		}

		/// <summary>
		/// Get value type can be converted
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
					// getAunits receives null when the instance has no angular units.
					AUnits? aunits_dyn = getAunits(utypetmp != null && utypetmp.aunits != null ? utypetmp.aunits : null);
					if (aunits_dyn == null)
					{
						ret = AUnits.DefaultTypeConverter.FormatAngle(inValue);
					}
					else
					{
						ret = aunits_dyn.FormatAngle(inValue);
					}
					return ret;
				} catch { }
			}
			// Non-double values, and any exception above (including one from a null context), end
			// here and show "0".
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
					// Same first-object rule for multi-selection as in ConvertTo.
					if (context.Instance is Array) utypetmp = ((object[])context.Instance)[0] as IUnits;
					else utypetmp = context.Instance as IUnits;

					if (utypetmp != null && utypetmp.aunits != null)
					{
						AUnits au = getAunits(utypetmp.aunits);
						String input_value = (String)value;
						my_double = au.AngleFromString(input_value);
					}
					else
					{
						AUnits? aunits_dyn = getAunits(null);
						if (aunits_dyn == null)
							my_double = AUnits.DefaultTypeConverter.AngleFromString((String)value);
						else
							my_double = aunits_dyn.AngleFromString((String)value);
					}

					return my_double;
				} catch
				{
					// Any parse failure is rethrown as NotSupportedException naming the input
					// text.
					throw new NotSupportedException("Can not convert '" + (String)value + "' to type double");
				}
			}

			return 0;
		}
}

/// <summary>
/// Same as DoubleAngularConverter but always uses the default angular units regardless of user units
/// </summary>
public class DoubleAngularConverterDecDegreesDefault : DoubleAngularConverter {
		/// <summary>
		/// Ignores the instance's units entirely.
		/// </summary>
		protected override AUnits getAunits(AUnits inputUnits) {
			return AUnits.DefaultTypeConverter;
		}
	}

	/// <summary>
	/// Uses the user's angular units with angle base zero and counter clockwise direction.
	/// This is helpful when we want process relative angles that can be positive or negative.
	/// </summary>
	public class DoubleAngularConverterNoDirection : DoubleAngularConverter
	{
		/// <summary>
		/// Allow for derived type converters to override the units used for attempted type conversion
		/// </summary>
		/// <param name="inputUnits"></param>
		/// <returns></returns>
		protected override AUnits getAunits(AUnits inputUnits)
		{
			// Null is passed back unchanged, so the base falls back to the default units.
			if (inputUnits == null) return null;
			//Create a clone of current units and change angle base to zero and direction to counter clockwise
			AUnits aunits = inputUnits.Clone() as AUnits;
			aunits.AngleBase = 0.0;
			aunits.Direction = AUnits.AngleDirection.COUNTER_CLOCKWISE;
			return aunits;
		}
	}
}

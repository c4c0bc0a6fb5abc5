/*
 * Property-grid converter that shows a DateTime as text in local time; other values and targets
 * fall back to TypeConverter's default behavior.
 */
using System;
using System.ComponentModel;
using System.Globalization;


namespace MiviTro.Serialize
{
    public class UtcToLocalDateTimeTypeConverter : TypeConverter
    {
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
        {
            // Without a descriptor context, no conversion is offered at all.
            if (context == null)
                return false;
            if (destinationType == typeof(string))
                return true;
            return base.CanConvertTo(context, destinationType);
        }

        public override object ConvertTo(ITypeDescriptorContext context,
           CultureInfo culture, object value, Type destinationType)
        {
            if (value is DateTime)
            {
                try
                {
                    DateTime dt = (DateTime)value;
                    // ToLocalTime treats an Unspecified kind as UTC and leaves a Local value
                    // unchanged; ToString then uses the current culture, not the culture argument.
                    dt = dt.ToLocalTime();
                    return dt.ToString();
                }
                catch
                {
                    throw new ArgumentException("Can not convert '" +
                        (string)value + "' to type gPoint");
                }
            }
            return base.ConvertTo(context, culture, value, destinationType);
        }
    }
}

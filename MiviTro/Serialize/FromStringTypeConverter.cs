/*
 * Type converter that moves values of T to and from text for a property grid. One way uses
 * ToString; the other builds a fresh T and fills it through IFromString.FromString.
 */
using System;
using System.ComponentModel;
using System.Globalization;


namespace MiviTro.Serialize
{
    public class FromStringTypeConverter<T> : TypeConverter
    {
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
        {
            // With no descriptor context neither direction is offered, so only callers that pass a
            // context get string conversion.
            if ( context == null)
                return false;
            if (destinationType == typeof(string))
                return true;
            return false;
        }

        public override object ConvertTo(ITypeDescriptorContext context,
           CultureInfo culture, object value, Type destinationType)
        {
            return value.ToString();
        }

        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            if (context == null)
                return false;
            if (sourceType == typeof(string))
                return true;
            return false;
        }

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            // Invoking with no arguments needs a public parameterless constructor on T, and the
            // new object must implement IFromString or the cast throws.
            object obj = typeof(T).GetConstructor(Activator.EmptyTypes).Invoke(null);
            ((IFromString)obj).FromString((string)value);
            return obj;
            
        }
    }
}

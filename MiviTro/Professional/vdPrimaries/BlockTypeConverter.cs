using System;
using System.ComponentModel;
using MiviTro.Professional;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// Block converter with the same name lookup and list as BlockTypeConverterNoExpand, built on
    /// vdPrimaryTableObjectConverter.
    /// </summary>
    public class BlockTypeConverter : vdPrimaryTableObjectConverter
    {
        /// <summary>
        /// Overrides the GetStandardValuesSupported method of TypeConverter.
        /// </summary>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
        /// <summary>
        /// Overrides the CanConvertFrom method of TypeConverter.
        /// The ITypeDescriptorContext interface provides the context for the
        /// conversion. Typically, this interface is used at design time to 
        /// provide information about the design-time container.
        /// </summary>
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            // Without a context there is no document to search, so string input is refused.
            if (context == null) return false;
            if (sourceType == typeof(string))
            {
                return true;
            }
            return base.CanConvertFrom(context, sourceType);
        }

        /// <summary>
        /// Overrides the ConvertFrom method of TypeConverter.
        /// </summary>
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string s = (string)value;
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object ret = null;
                    if (doc != null) ret = doc.Blocks.FindName(s);
                    // An unknown name falls back to the VDDIM_NONE block. A missing document
                    // leaves doc null, and the resulting exception is rethrown as
                    // NotSupportedException.
                    if (ret == null) { ret = doc.Blocks.VDDIM_NONE; }
                    return ret;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '" + (string)value + "' to type Block");
                }
            }
            return base.ConvertFrom(context, culture, value);
        }
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
            // With no document available the standard values list is empty.
            if (doc == null) return new StandardValuesCollection(new string[0]);
            return new StandardValuesCollection(doc.Blocks.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
}

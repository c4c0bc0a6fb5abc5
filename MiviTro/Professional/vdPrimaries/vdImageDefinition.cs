/*
 * Two type converters let a property editor turn a typed name into an image definition of the
 * current document and offer a list of images to pick from. Both find the document through the
 * descriptor context and resolve a string by name through the document's Images collection. They
 * fill the list of standard values with images that are not deleted and are visible on forms. They
 * differ only in their base class: one derives directly from TypeConverter, the other from
 * vdPrimaryTableObjectConverter, so values that are not strings go to different base conversions.
 */
using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.DrawElements;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdPrimaries
{
    #region vdImageDefTypeConverterNoExpand Object
    /// <summary>
    /// TypeConvertor for vdImageDef Object
    /// </summary>
    public class ImageDefTypeConverterNoExpand : System.ComponentModel.TypeConverter
    {
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            // A null context is refused even for strings, because the name can only be resolved
            // against a document taken from the context.
            if (context == null)
                return false;
            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {

                // Any exception from reading the document or searching the name is rethrown as
                // NotSupportedException that quotes the text which could not be converted.
                try
                {
                    string s = (string)value;
                    MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
                    // Stays null when the context yields no document, so the conversion then
                    // returns null instead of throwing.
                    object imageDef = null;
                    if (doc != null)
                        imageDef = doc.Images.FindName(s);
                    return imageDef;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '"
                        + (string)value + "' to type ImageDefinition");
                }
            }
            // Values that are not strings are left to the base converter.
            return base.ConvertFrom(context, culture, value);
        }
        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdObjects.vdDocument document = TypeConverterUtilities.getDocument(context);
            // Without a document the editor gets an empty list of choices instead of an exception.
            if (document == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });

            return new System.ComponentModel.TypeConverter.StandardValuesCollection(
                document.Images.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
    #endregion
    #region vdImageDefTypeConverter Object
    /// <summary>
    /// TypeConvertor for vdImageDef Object
    /// </summary>
    public class ImageDefTypeConverter : vdPrimaryTableObjectConverter
    {
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            if (context == null)
                return false;
            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }
        /// <summary>
        /// Same lookup as the converter above; only the base class that handles values that are not
        /// strings differs.
        /// </summary>
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {

                try
                {
                    string s = (string)value;
                    MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object imageDef = null;
                    if (doc != null)
                        imageDef = doc.Images.FindName(s);
                    return imageDef;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '"
                        + (string)value + "' to type ImageDefinition");
                }
            }
            return base.ConvertFrom(context, culture, value);
        }
        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdObjects.vdDocument document = TypeConverterUtilities.getDocument(context);
            if (document == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });

            // Deleted images and those marked as hidden from forms are left out of the offered
            // choices.
            return new System.ComponentModel.TypeConverter.StandardValuesCollection(
                document.Images.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
    #endregion
}

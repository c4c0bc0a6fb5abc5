/*
 * Type converter that lets a property grid pick a block of the document reached through the
 * descriptor context. GetStandardValues offers the blocks that are not deleted and are visible on
 * forms. ConvertFrom turns typed text back into a block by name, and falls back to VDDIM_NONE when
 * no block matches. It derives from TypeConverter directly rather than from
 * vdPrimaryTableObjectConverter.
 */
using System;
using System.ComponentModel;
using MiviTro.Professional;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries  
{
        public class BlockTypeConverterNoExpand : TypeConverter
        {

            // Overrides the GetStandardValuesSupported method of TypeConverter.
            public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
            {
                return true;
            }

            // Overrides the CanConvertFrom method of TypeConverter.
            // The ITypeDescriptorContext interface provides the context for the
            // conversion. Typically, this interface is used at design time to 
            // provide information about the design-time container.
            public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
            {
                // A null context returns false before the string test, so strings are accepted
                // only when a context is supplied.
                if (context == null) return false;

                if (sourceType == typeof(string))
                {
                    return true;
                }
                return base.CanConvertFrom(context, sourceType);
            }

            // Overrides the ConvertFrom method of TypeConverter.
            public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
            {
                if (value is string)
                {
                    try
                    {
                        string s = (string)value;
                        vdDocument doc = TypeConverterUtilities.getDocument(context);
                        object ret = null;
                        // The document lookup and FindName run only when getDocument returns a
                        // document.
                        if(doc!=null) ret=doc.Blocks.FindName(s);
                        // A name that is not found falls back to VDDIM_NONE. If doc is null,
                        // reading doc.Blocks throws, and the catch turns that into
                        // NotSupportedException naming the text.
                        if (ret == null) { ret = doc.Blocks.VDDIM_NONE; }
                        return ret;
                    }
                    catch
                    {
                        throw new System.NotSupportedException("Can not convert '" + (string)value + "' to type Block");
                    }
                }
                // Values that are not strings get the base TypeConverter behaviour.
                return base.ConvertFrom(context, culture, value);
            }

            public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
            {
                MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
                // Without a document the list is empty rather than null, so the grid shows no
                // choices.
                if (doc == null) return new StandardValuesCollection(new string[0]);
                return new StandardValuesCollection(doc.Blocks.GetNotDeletedItemsAndVisibleOnForms());
            }
        }//BlockTypeConverterNoExpand           

}//NameSpace

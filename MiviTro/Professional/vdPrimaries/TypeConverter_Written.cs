using System;
using System.Drawing.Design;
using System.ComponentModel;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Windows.Forms.Design;
using System.Globalization;
using System.ComponentModel.Design.Serialization;
using System.Windows.Forms;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// Represents a <see cref="vdTextstyle">vdTextstyle</see> type converter, which is used to convert from one 
    /// data type to another.
    /// </summary>
    /// <remarks>Access this class through the <see cref="MiviTro.Serialize.vdPrimaryTableObjectConverter">
    /// vdPrimaryTableObjectConverter</see> class.</remarks>
    public class TextstyleTypeConverterNoExpand : TypeConverter
    {
        #region Standard and Not Standard Values
        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list, using the specified context.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">
        /// System.ComponentModel.ITypeDescriptorContext</see> that provides a format context.</param>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
        #endregion

        /// <summary>
        /// Returns whether this converter can convert an object of the given type to the type of this converter, using the specified context.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">
        /// System.ComponentModel.ITypeDescriptorContext</see> that provides a format context.</param>
        /// <param name="sourceType">A <see cref="System.Type">System.Type</see> that represents the type
        /// you want to convert from.</param>
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            // Without a context there is no document to look names up in, so string conversion is
            // refused.
            if (context == null) return false;
            if (sourceType == typeof(string))
            {
                return true;
            }
            else
                return base.CanConvertFrom(context, sourceType);
        }

        /// <summary>
        /// Converts the given object to the type of this converter, using the specified context and culture information.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">
        /// System.ComponentModel.ITypeDescriptorContext</see> that provides a format context.</param>
        /// <param name="culture">The <see cref="CultureInfo">CultureInfo</see> to use as the current culture.</param>
        /// <param name="value">A <see cref="object">object</see> that represents the object to convert.</param>
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string s = (string)value;
                    // When no document is found, ret stays null and the next access to doc throws;
                    // that exception is turned into NotSupportedException.
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    vdTextstyle ret = null;
                    if (doc != null)
                        ret = doc.TextStyles.FindName(s);
                    // An unknown name resolves to the Standard text style instead of failing.
                    if (ret == null)
                        ret = doc.TextStyles.Standard;
                    return ret;
                }
                catch
                {
                    throw new NotSupportedException("Can not convert '" + (string)value + "' to type TextStyle");
                }
            }
            return base.ConvertFrom(context, culture, value);
        }
        /// <summary>
        /// Returns a collection of standard values valid for the data type, using the specified context.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">ITypeDescriptorContext
        /// </see> that provides a format context.</param>
        /// <exception cref="NotSupportedException">The method should return false if the implementation of 
        /// <see cref="MiviTro.Professional.vdPrimaries.TextstyleTypeConverter.StandardValuesCollection">
        /// GetStandardValues</see> does not represent a complete search on the values available.</exception>
        /// <returns>A <see cref="System.ComponentModel.TypeConverter.StandardValuesCollection">
        /// StandardValuesCollection</see> that holds a standard set of valid values, or null if the data type
        /// does not support a standard set of values.
        /// </returns>
        public override TypeConverter.StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            vdDocument document = TypeConverterUtilities.getDocument(context);
            if (document == null)
                return new StandardValuesCollection(new string[] { });
            // Only items that are not deleted and are visible on forms are offered.
            return new StandardValuesCollection(document.TextStyles.GetNotDeletedItemsAndVisibleOnForms());
        }
    }

    /// <summary>
    /// Represents a <see cref="vdTextstyle">vdTextstyle</see> type converter, which is used to convert from one 
    /// data type to another.
    /// </summary>
    /// <remarks>Access this class through the <see cref="MiviTro.Serialize.vdPrimaryTableObjectConverter">
    /// vdPrimaryTableObjectConverter</see> class.</remarks>
    public class TextstyleTypeConverter : vdPrimaryTableObjectConverter
    {
        #region Standard and Not Standard Values
        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list, using the specified context.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">
        /// System.ComponentModel.ITypeDescriptorContext</see> that provides a format context.</param>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
        #endregion

        /// <summary>
        /// Returns whether this converter can convert an object of the given type to the type of this converter, using the specified context.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">
        /// System.ComponentModel.ITypeDescriptorContext</see> that provides a format context.</param>
        /// <param name="sourceType">A <see cref="System.Type">System.Type</see> that represents the type
        /// you want to convert from.</param>
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            // Without a context there is no document to look names up in, so string conversion is
            // refused.
            if (context == null) return false;
            if (sourceType == typeof(string))
            {
                return true;
            }
            else
                return base.CanConvertFrom(context, sourceType);

        }

        /// <summary>
        /// Converts the given object to the type of this converter, using the specified context and culture information.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">
        /// System.ComponentModel.ITypeDescriptorContext</see> that provides a format context.</param>
        /// <param name="culture">The <see cref="CultureInfo">CultureInfo</see> to use as the current culture.</param>
        /// <param name="value">A <see cref="object">object</see> that represents the object to convert.</param>
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string s = (string)value;
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    vdTextstyle ret = null;
                    // When no document is found, ret stays null and the next access to doc throws;
                    // that exception is turned into NotSupportedException.
                    if (doc != null)
                        ret = doc.TextStyles.FindName(s);
                    // An unknown name resolves to the Standard text style instead of failing.
                    if (ret == null)
                        ret = doc.TextStyles.Standard;
                    return ret;
                }
                catch
                {
                    throw new NotSupportedException("Can not convert '" + (string)value + "' to type TextStyle");
                }
            }
            return base.ConvertFrom(context, culture, value);
        }
        /// <summary>
        /// Returns a collection of standard values valid for the data type, using the specified context.
        /// </summary>
        /// <param name="context">An <see cref="System.ComponentModel.ITypeDescriptorContext">ITypeDescriptorContext
        /// </see> that provides a format context.</param>
        /// <exception cref="NotSupportedException">The method should return false if the implementation of 
        /// <see cref="MiviTro.Professional.vdPrimaries.TextstyleTypeConverter.StandardValuesCollection">
        /// GetStandardValues</see> does not represent a complete search on the values available.</exception>
        /// <returns>A <see cref="System.ComponentModel.TypeConverter.StandardValuesCollection">
        /// StandardValuesCollection</see> that holds a standard set of valid values, or null if the data type
        /// does not support a standard set of values.
        /// </returns>
        public override TypeConverter.StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            vdDocument document = TypeConverterUtilities.getDocument(context);
            if (document == null)
                return new StandardValuesCollection(new string[] { });
            // Only items that are not deleted and are visible on forms are offered.
            return new StandardValuesCollection(document.TextStyles.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
}

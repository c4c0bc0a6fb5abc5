/*
 * Keeps one saved zoom state and provides two property-grid converters that turn a name string
 * into the document's Model or one of its layouts. Each converter finds the document through the
 * descriptor context and checks the Model's name first. Any other name is looked up in the layout
 * collection, and a failed lookup raises NotSupportedException. The converters also list the Model
 * followed by every non-deleted layout as the standard choices. LayoutTypeConverter adds the
 * primary-table converter base and turns off property expansion for a property displayed as
 * "ActiveLayOut".
 */
using MiviTro.Serialize;
using System;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Control;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// One saved view: center, view size, world-to-view matrix and a command id tag. ViewSize and
    /// ViewCenter are fixed at construction, while the matrix and the command id can be replaced
    /// later.
    /// </summary>
    internal class zoomHistory
    {

        private MiviTro.Geometry.Matrix mWorld2ViewMatrix;
        public MiviTro.Geometry.Matrix World2ViewMatrix
        {
            get { return mWorld2ViewMatrix; }
            // Stores a new Matrix built from value instead of keeping the caller's reference.
            set { mWorld2ViewMatrix = new MiviTro.Geometry.Matrix(value); }
        }

        private double viewsize;
        public double ViewSize
        {
            get { return viewsize; }
        }

        private MiviTro.Geometry.gPoint viewcenter;
        public MiviTro.Geometry.gPoint ViewCenter
        {
            get { return viewcenter; }
        }


        /// <summary>
        /// Starts as an empty string rather than null, so CommandId is non-null until it is
        /// assigned.
        /// </summary>
        private string mCommandId = "";
        public string CommandId
        {
            get { return mCommandId; }
            set { mCommandId = value; }
        }

        /// <summary>
        /// Builds new point and matrix objects from the arguments instead of keeping the passed
        /// references.
        /// </summary>
        public zoomHistory(MiviTro.Geometry.gPoint _viewcenter, double _viewsize, MiviTro.Geometry.Matrix world2ViewMatrix)
        {
            this.viewsize = _viewsize;
            this.viewcenter = new MiviTro.Geometry.gPoint(_viewcenter);
            this.mWorld2ViewMatrix = new MiviTro.Geometry.Matrix(world2ViewMatrix);
        }
    }

   
    /// <summary>
    /// Derives from the plain TypeConverter, so property expansion falls to that base, which
    /// reports no sub-properties. String conversion and the value list match LayoutTypeConverter.
    /// </summary>
    public class LayoutTypeConverterNoExpand : TypeConverter
    {
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, Type sourceType)
        {
            // Without a context there is no way to reach the document, so string input is refused
            // outright.
            if (context == null)
                return false;

            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }

        /// <summary>
        /// Converts given value to a layout of the document.
        /// </summary>
        /// <param name="context">ITypeDescriptorContext used to find the document</param>
        /// <param name="culture">CultureInfo to use for conversion</param>
        /// <param name="value">Object to convert</param>
        /// <returns>The converted object. Conversion from string will return the Model or the layout with that name</returns>
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (value is string)
            {
                // The catch turns every failure into a new NotSupportedException with the same
                // message, including the one thrown below and any error from getDocument or
                // FindName. Callers therefore see a single exception type, but the inner cause is
                // discarded.
                try
                {
                    string val = (string)value;

                    MiviTro.Professional.vdObjects.vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);

                    Object retValue = null;
                    if (doc != null)
                    {
                        // The Model is matched first with case-sensitive string.Compare. Every
                        // other name is handed to FindName on the layout collection.
                        if (string.Compare(val, doc.Model.Name) == 0)
                        {
                            retValue = doc.Model;
                        }
                        else
                        {
                            retValue = doc.LayOuts.FindName(val);
                        }
                    }

                    // A missing document and an unknown name both end up here.
                    if (retValue == null)
                        throw new NotSupportedException("Can not convert '" + (string)value + "' to type Layout");

                    return retValue;
                }
                catch { throw new NotSupportedException("Can not convert '" + (string)value + "' to type Layout"); }
            }

            return base.ConvertFrom(context, culture, value);
        }

        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            MiviTro.Professional.vdObjects.vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
            // With no document the list is an empty string array rather than layouts.
            if (doc == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });

            // There is one slot per non-deleted layout plus one for the Model at index 0. For
            // example, 3 non-deleted layouts give length 4, with the Model at 0 and the layouts at
            // 1..3. The loop relies on the second GetNotDeletedItems call returning the same items
            // as this sizing call.
            System.Array _LayerValues = System.Array.CreateInstance(typeof(vdLayout), doc.LayOuts.GetNotDeletedItems().Length + 1);
            int idx = 0;
            _LayerValues.SetValue(doc.Model, idx);
            idx++;
            foreach (vdLayout layer in doc.LayOuts.GetNotDeletedItems())
            {
                _LayerValues.SetValue(layer, idx);
                idx++;
            }

            return new System.ComponentModel.TypeConverter.StandardValuesCollection(_LayerValues);
        }
    }

    /// <summary>
    /// Does the same string conversion and list building as the converter above. Expansion is
    /// decided by GetPropertiesSupported below, which falls back to vdPrimaryTableObjectConverter.
    /// </summary>
    public class LayoutTypeConverter : MiviTro.Serialize.vdPrimaryTableObjectConverter
    {
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, Type sourceType)
        {
            // A null context refuses string input, since the document cannot be found.
            if (context == null)
                return false;

            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }

        /// <summary>
        /// Converts given value to a layout of the document.
        /// </summary>
        /// <param name="context">ITypeDescriptorContext used to find the document</param>
        /// <param name="culture">CultureInfo to use for conversion</param>
        /// <param name="value">Object to convert</param>
        /// <returns>The converted object. Conversion from string will return the Model or the layout with that name</returns>
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string val = (string)value;

                    MiviTro.Professional.vdObjects.vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);

                    Object retValue = null;
                    if (doc != null)
                    {
                        // This is the same lookup order as above: the case-sensitive Model name
                        // first, then FindName.
                        if (string.Compare(val, doc.Model.Name) == 0)
                        {
                            retValue = doc.Model;
                        }
                        else
                        {
                            retValue = doc.LayOuts.FindName(val);
                        }
                    }

                    if (retValue == null)
                        throw new NotSupportedException("Can not convert '" + (string)value + "' to type Layout");

                    return retValue;
                }
                catch { throw new NotSupportedException("Can not convert '" + (string)value + "' to type Layout"); }
            }

            return base.ConvertFrom(context, culture, value);
        }

        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            MiviTro.Professional.vdObjects.vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
            if (doc == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });

            // The Model goes at index 0 and the layouts follow. The length is the non-deleted
            // count plus one.
            System.Array _LayerValues = System.Array.CreateInstance(typeof(vdLayout), doc.LayOuts.GetNotDeletedItems().Length + 1);
            int idx = 0;
            _LayerValues.SetValue(doc.Model, idx);
            idx++;
            foreach (vdLayout layer in doc.LayOuts.GetNotDeletedItems())
            {
                _LayerValues.SetValue(layer, idx);
                idx++;
            }

            return new System.ComponentModel.TypeConverter.StandardValuesCollection(_LayerValues);
        }

        /// <summary>
        /// Returns false, so nothing expands, when there is no context, no property descriptor, or
        /// the display name is "ActiveLayOut". In all other cases the base converter decides.
        /// </summary>
        public override bool GetPropertiesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            try
            {
                if (context == null)
                    return false;

                if (context.PropertyDescriptor == null)
                    return false;

                // The cast requires a CustomizePropertyDescriptor. Any other descriptor type
                // throws, and the catch then defers to the base result.
                if (((MiviTro.Serialize.CustomizePropertyDescriptor)context.PropertyDescriptor).DisplayName == "ActiveLayOut")
                    return false;

                return base.GetPropertiesSupported(context);
            }
            catch { return base.GetPropertiesSupported(context); }
        }
    }
}

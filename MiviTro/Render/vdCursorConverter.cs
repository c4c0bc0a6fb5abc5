using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Security.Permissions;
using System.Collections;
using MiviTro.Serialize;
using System.Reflection;
using System.IO;


namespace MiviTro.Render
{
    /// <summary>
    /// Provides a type converter to convert cursors to and from various other representations
    /// </summary>
    public class vdCursorConverter : TypeConverter
    {

        /// <summary>
        /// Retrieves the array of properties.
        /// </summary>
        private PropertyInfo[] GetProperties()
        {
            // The list always has one more entry than the public static Cursors properties, and
            // that last entry is vdRenderGlobalProperties.NullCursor. Every name lookup, string
            // conversion and standard value depends on this.
            PropertyInfo[] pis = typeof(Cursors).GetProperties(BindingFlags.Static | BindingFlags.Public);
            Array.Resize<PropertyInfo>(ref pis, pis.Length + 1);
            PropertyInfo piCustom = typeof(vdRenderGlobalProperties).GetProperty("NullCursor", BindingFlags.Static | BindingFlags.Public);
            pis[pis.Length - 1] = piCustom;
            return pis;
        }

        /// <summary>
        /// A collection of values (system cursors)
        /// </summary>
        private StandardValuesCollection values;

        /// <summary>
        /// Determines whether conversion from a specified type to a Cursor type is possible
        /// </summary>
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            //this converter can convert from a string or a byte[]
            if (sourceType == typeof(string) || sourceType == typeof(byte[]))
                return true;
            else
                return base.CanConvertFrom(context, sourceType);
        }

        /// <summary>
        /// Determines whether conversion from a Cursor type to a specified type
        /// is possible
        /// </summary>
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
        {
            //this converter can convert to an instance descriptor or to a byte[]
            if (destinationType == typeof(System.ComponentModel.Design.Serialization.InstanceDescriptor) || destinationType == typeof(byte[]))
                return true;
            else
                return base.CanConvertTo(context, destinationType);
        }

        /// <summary>
        /// Converts given type to a Cursor type
        /// </summary>
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                //convert a cursor name to a Cursor instance via reflection.
                //the cursor name is case-insensitive. Valid cursor names are derived from the
                //properties declared in Cursors.
                string name = ((string)value).Trim();

                // An empty name, "null" and "nullcursor" are matched before the property search,
                // case-insensitively under the current culture. All three give the NullCursor
                // value.
                if (name == "" || string.Equals("null", name, StringComparison.CurrentCultureIgnoreCase) || string.Equals("nullcursor", name, StringComparison.CurrentCultureIgnoreCase))
                {
                    // When the edited object is a vdRenderGlobalProperties, choosing the null
                    // cursor also sets ShowCursor to true on it.
                    if (context != null && context.Instance is vdRenderGlobalProperties)
                        (context.Instance as vdRenderGlobalProperties).ShowCursor = true;
                    return vdRenderGlobalProperties.NullCursor;
                }
                else
                {
                    PropertyInfo[] cursorProperties = GetProperties();
                    foreach (PropertyInfo p in cursorProperties)
                    {
                        // Names are compared case-insensitively under the current culture. The
                        // first match in the order of GetProperties wins.
                        if (string.Equals(p.Name, name, StringComparison.CurrentCultureIgnoreCase))
                        {
                            object[] idx = null;
                            // These are static properties, so no target instance and no index
                            // arguments are passed.
                            return p.GetValue(null, idx);
                        }
                    }
                }

            }

            // A name that matches no property is not handled here. It falls through to this check
            // and then to the base converter.
            if (value is byte[])
            {
                //byte[] is a valid input for the Cursor constructor
                return new Cursor(new MemoryStream((byte[])value));
            }

            return base.ConvertFrom(context, culture, value);
        }

        /// <summary>
        /// Converts Cursor to a different type, see comments in code for permitted conversions
        /// </summary>
        public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destinationType)
        {
            // A null destination type throws ArgumentNullException before any conversion is tried.
            if (destinationType == null)
                throw new ArgumentNullException("destinationType");

            // A null value falls through to the base converter instead of being looked up by name.
            if ((destinationType == typeof(string)) && value != null)
            {
                //a Cursor is converted to its name e.g. if it's the Cursors.NoMove2D, the string "NoMove2D" is returned and WinForms
                //will be able to resolve back to a Cursor because ConvertFrom supports such a scenario.
                //a custom cursor (loaded from a file) has no name associated with it, so a FormatException is thrown.
                PropertyInfo[] pis = GetProperties();
                int index = -1;
                for (int i = 0; i < pis.Length; i++)
                {
                    PropertyInfo p = pis[i];
                    object[] idx = null;
                    Cursor cp = (Cursor)p.GetValue(null, idx);
                    if (cp == (Cursor)value)
                    {
                        // Reference equality: a stock cursor returns its name at once. An
                        // operator-equal but distinct instance only records the index, so a later
                        // exact match still wins and the last equal property is used otherwise.
                        if (cp == value)
                            return p.Name; //this is a stock cursor.
                        else
                            index = i; //index of the matching cursor (non-instance equality)
                    }
                }
                if (index == -1)
                {
                    // A cursor equal to none of the listed properties has no name, so it cannot be
                    // turned into a string.
                    throw new FormatException("CursorCannotCovertToString");
                }
                return pis[index].Name;
            }
            else if (destinationType == typeof(System.ComponentModel.Design.Serialization.InstanceDescriptor) && value is Cursor)
            {
                //try and return an instance descriptor to reconstruct this cursor via reflection.
                PropertyInfo[] pis = GetProperties();
                foreach (PropertyInfo p in pis)
                {
                    // Reference comparison: only an instance returned by one of these static
                    // properties gets an InstanceDescriptor. Any other cursor falls through to the
                    // base converter.
                    if (p.GetValue(null, null) == value)
                        return new System.ComponentModel.Design.Serialization.InstanceDescriptor(p, null);
                }
            }
            else if (destinationType == typeof(byte[]))
            {
                // Converting to bytes always yields an empty array and never serializes the
                // cursor's image.
                return new byte[0];
            }

            return base.ConvertTo(context, culture, value, destinationType);
        }

        /// <summary>
        /// Gets a set of standard values for the Cursor data type.
        /// </summary>
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            // The standard values are built once per converter instance and reused on later calls.
            if (values == null)
            {
                ArrayList list = new ArrayList();
                PropertyInfo[] pis = GetProperties();
                foreach (PropertyInfo p in pis)
                {
                    object[] idx = null;
                    // The null-cursor entry is included, so it appears in the list of standard
                    // values too.
                    list.Add(p.GetValue(null, idx));
                }
                values = new StandardValuesCollection(list.ToArray());
            }
            return values;
        }

        /// <summary>
        /// Determines whether this object supports a standard set of values that can be picked from a list.
        /// </summary>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            // Only reports that a value list exists. Values outside the list can still be entered
            // by name or bytes.
            return true;
        }
    }
}

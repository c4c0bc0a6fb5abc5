/*
 * Presents an enumerable collection in a property grid. ConvertTo shows the item count as text,
 * and GetProperties turns each enumerated item into its own read-only row, named by its position.
 * Each row is an ItemDescriptor that holds the item captured when the rows were built, so the grid
 * shows a snapshot rather than a live view. vdCollectionTypeConverter inherits this behaviour
 * unchanged.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Globalization;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>Helpers of the collections that own their items.</summary>
    public static class vdOwnerCollection
    {
        /// <summary>
        /// Shows a collection in a property grid as "n Items" that expands into its items, one
        /// row each ("[0]", "[1]", ...).
        /// </summary>
        public class vdObjectArrayConverter : ExpandableObjectConverter
        {
            public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
            {
                // Strings are excluded because a string is itself IEnumerable of chars and would
                // otherwise be shown as a character count.
                if (destinationType == typeof(string) && value is IEnumerable && !(value is string))
                {
                    int count = 0;
                    // IEnumerable exposes no Count, so the items are counted by enumerating them.
                    // For example, three items give "3 Items", with the digits formatted by the
                    // given culture.
                    foreach (object o in (IEnumerable)value)
                        count++;
                    return count.ToString(culture) + " Items";
                }
                return base.ConvertTo(context, culture, value, destinationType);
            }

            public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
            {
                IEnumerable items = value as IEnumerable;
                // A value that is not enumerable falls back to the base expandable behaviour.
                if (items == null)
                    return base.GetProperties(context, value, attributes);
                PropertyDescriptorCollection props = new PropertyDescriptorCollection(null);
                int i = 0;
                foreach (object item in items)
                {
                    // Rows are named by enumeration order, so the third item becomes "[2]". The
                    // index is formatted with the invariant culture, so row names do not change
                    // with the locale.
                    props.Add(new ItemDescriptor(value.GetType(), i, item));
                    i++;
                }
                return props;
            }

            public override bool GetPropertiesSupported(ITypeDescriptorContext context)
            {
                return true;
            }

            sealed class ItemDescriptor : PropertyDescriptor
            {
                readonly Type mComponentType;
                readonly object mItem;

                public ItemDescriptor(Type componentType, int index, object item)
                    : base("[" + index.ToString(CultureInfo.InvariantCulture) + "]", null)
                {
                    mComponentType = componentType;
                    mItem = item;
                }

                public override Type ComponentType { get { return mComponentType; } }
                public override bool IsReadOnly { get { return true; } }
                /// <summary>
                /// A null item reports object as its type, because null has no GetType.
                /// </summary>
                public override Type PropertyType { get { return mItem == null ? typeof(object) : mItem.GetType(); } }
                public override bool CanResetValue(object component) { return false; }
                /// <summary>
                /// The component argument is ignored, and the item captured at construction is
                /// returned.
                /// </summary>
                public override object GetValue(object component) { return mItem; }
                public override void ResetValue(object component) { }
                public override void SetValue(object component, object value) { }
                public override bool ShouldSerializeValue(object component) { return false; }
                /// <summary>
                /// A new expandable converter lets each item open into its own properties.
                /// </summary>
                public override TypeConverter Converter { get { return new ExpandableObjectConverter(); } }
            }
        }
    }
}

namespace MiviTro.Professional.vdCollections
{
    /// <summary>Property grid converter of the document collections ("n Items", expandable into the items).</summary>
    public class vdCollectionTypeConverter : vdOwnerCollection.vdObjectArrayConverter
    {
    }
}

/*
 * Lets a property grid expand any enumerable value into one read-only row per element.
 * GetProperties walks the collection and wraps each element in a CollectionPropertyDescriptor.
 * That descriptor keeps the element itself and ignores the component passed to its methods. The
 * row label comes from the element's Name when it is a named object or an extended property, and
 * from ToString otherwise.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

namespace ixvoTo
{
    internal class CollectionTypeConverter : ExpandableObjectConverter
    {
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            // Values that are not enumerable keep the ordinary expandable behaviour of the base
            // converter.
            IEnumerable col = value as IEnumerable;
            if (col == null)
                return base.GetProperties(context, value, attributes);

            PropertyDescriptorCollection instance = new PropertyDescriptorCollection(null);

            foreach (object obj in col)
            {
                // ToString is the fallback label; a named object or an extended property replaces
                // it with its Name.
                string propName = obj.ToString();
                if (obj is INamedObject)
                    propName = (obj as INamedObject).Name;
                else if (obj is MiviTro.Professional.vdObjects.IvdXProperty)
                    propName = (obj as MiviTro.Professional.vdObjects.IvdXProperty).Name;

                CollectionPropertyDescriptor prop = new CollectionPropertyDescriptor(obj, propName);
                instance.Add(prop);
            }
            return instance;
        }
    }

    internal class CollectionPropertyDescriptor : PropertyDescriptor
    {
        object item;


        internal CollectionPropertyDescriptor(object ob, string DispalyName)
            : base(DispalyName, null)
        {

            item = ob;
        }

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType
        {
            get
            {
                return null;
            }
        }

        public override string DisplayName
        {
            get
            {
                return Name;
            }
        }

        public override object GetValue(object component)
        {
            // IFC quantities are shown through a Quantity wrapper that keeps the source property
            // as Owner. Other extended properties show their raw value, and any other element
            // shows itself.
            if (item is vdXPropertyIFCQuantity)
                return new Quantity((double)((vdXPropertyIFCQuantity)item).PropValue) { Owner = item as vdXPropertyIFCQuantity };
            if (item is MiviTro.Professional.vdObjects.IvdXProperty)
                return (item as MiviTro.Professional.vdObjects.IvdXProperty).PropValue;
            return item;
        }

        public override bool IsReadOnly
        {
            get { return true; }
        }

        public override Type PropertyType
        {
            get
            {
                if (item is MiviTro.Professional.vdObjects.IvdXProperty)
                    return (item as MiviTro.Professional.vdObjects.IvdXProperty).PropValue.GetType(); ;
                return item.GetType();
            }
        }

        public override void ResetValue(object component)
        {

        }

        public override bool ShouldSerializeValue(object component)
        {
            return true;
        }

        public override void SetValue(object component, object value)
        {
            // Only IFC quantity items take a value, and its text is parsed as a double, so "2.5"
            // stores 2.5. Any other item ignores the call.
            if (item is vdXPropertyIFCQuantity)
                (item as vdXPropertyIFCQuantity).PropValue = double.Parse(value.ToString());
        }
    }
}

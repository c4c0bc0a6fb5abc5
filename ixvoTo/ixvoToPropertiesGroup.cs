/*
 * Keeps an object's custom property groups and converts them to and from IFC property sets through
 * the GeometryGym library. Groups live in a case-insensitive named table, and adding a group makes
 * this object its owner. Owner changes, document selection and IFC document assignment are passed
 * down to every group. FillFromIFC reads an IFC object's public primitive properties, Tag and
 * ObjectType into two reserved groups, and reads each quantity set or property set into a group of
 * the same name. FillIFCXproperties goes the other way: it pushes the reserved groups back onto
 * the IFC object by reflection and writes every non-empty group as a property set.
 */
using GeometryGym.Ifc;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;

namespace ixvoTo
{
    /// <summary>
    /// Named groups of custom properties for one building-model object. Each group is a
    /// ixvoToProperties looked up by name, ignoring case. Two group names are reserved: they hold
    /// the object's own reflected fields and its element Tag and ObjectType.
    /// </summary>
    [Guid("BAA825D3-0838-4900-9D8D-BA0A1D86D525")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdIFCPropertiesGroup))]
    [TypeConverter(typeof(CollectionTypeConverter))]
    [ComVisible(true)]
    public sealed class ixvoToPropertiesGroup : ixvoToBaseObject, IvdIFCPropertiesGroup
    {
        #region Properties

        /// <summary>
        /// Holds the groups in insertion order with lookup by name that ignores case; the indexer,
        /// Count, FindName and enumeration all read from it.
        /// </summary>
        vdNamedTable<ixvoToProperties> mitems = new vdNamedTable<ixvoToProperties>();

        /// <summary>
        /// Reserved group names: the first holds an IFC element's Tag and ObjectType, and the
        /// second holds the reflected primitive properties of the IFC product.
        /// </summary>
        const string IFC_ELEMENT_PROPS = "IFC_ELEMENT_PROPS";
        const string IFC_TYPE_PROPS = "IFC_TYPE_PROPS";

        #endregion //Properties

        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            // Groups are written after the base fields. DeSerialize mirrors this by offering each
            // field to the base first and then to the table.
            mitems.Serialize(serializer);
        }

        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (mitems.DeSerialize(deserializer, fieldname, value))
                return true;
            return false;
        }

        public override object Clone()
        {
            ixvoToPropertiesGroup cloned = new ixvoToPropertiesGroup();
            // Each group is copied with its own Clone into a fresh table, so the copy does not
            // share group instances with this object.
            cloned.mitems = new vdNamedTable<ixvoToProperties>();
            foreach (ixvoToProperties prop in mitems)
                cloned.mitems.Add(prop.Clone() as ixvoToProperties);
            return cloned;
        }

        internal override bool SetIFCDocument(ixvoToDocument ifcdocument)
        {
            // When the base refuses the document, false is returned and the groups are not given
            // the document.
            if (!base.SetIFCDocument(ifcdocument))
                return false;
            foreach (ixvoToProperties item in this)
                item.SetIFCDocument(ifcdocument);
            return true;
        }


        public override string ToString()
        {
            // Reports the group count, so three groups give "3 items".
            return string.Format("{0} items", this.Count);
        }

        public override void Dispose()
        {
            base.Dispose();
            // Clearing the owner also detaches and removes every group; see InternalSetOwner.
            InternalSetOwner(null);
        }

        public ixvoToPropertiesGroup()
            : base()
        {
        }


        public ixvoToProperties this[int index] => mitems[index];


        public int Count => mitems.Count;


        /// <summary>
        /// The table refuses null, unnamed, already owned or same-named groups (ignoring case).
        /// Ownership is taken only when the table accepts the group.
        /// </summary>
        public bool Add(ixvoToProperties obj)
        {
            bool flag = mitems.Add(obj);
            if (flag)
                obj.InternalSetOwner(this);
            return flag;
        }

        /// <summary>
        /// Returns the existing group when the name is already used, so Add("Pset_A") twice yields
        /// the same instance; otherwise it returns a new group owned by this object.
        /// </summary>
        public ixvoToProperties Add(string name)
        {
            ixvoToProperties prop = mitems.Add(name);
            if (prop != null)
                prop.InternalSetOwner(this);
            return prop;
        }

        public ixvoToProperties FindName(string name)
        {
            return mitems.FindName(name);
        }
        bool IvdNamedTable<ixvoToProperties>.Rename(ixvoToProperties obj, string newName)
        {
            return mitems.Rename(obj, newName);
        }

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }

        /// <summary>
        /// With an owner, every group is owned by this object. With null, the groups lose their
        /// owner and the table is emptied, which is how Dispose drops the groups.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject own = owner == null ? null : this;
            for (int i = 0; i < Count; i++)
                this[i].InternalSetOwner(own);

            if (owner == null)
                mitems.Clear();
        }

        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            // Each group receives the document, and it is registered only when this group itself
            // is registered.
            for (int i = 0; i < this.Count; i++)
            {
                this[i].SetUnRegisterDocument(document);
                if (IsDocumentRegister)
                    this[i].Register();
            }
        }

        public IEnumerator GetEnumerator()
        {
            return mitems.GetEnumerator();
        }

        public void RemoveAll()
        {
            mitems.Clear();
        }

        /// <summary>
        /// Unwraps an IFC value for storage: null stays null, and numbers, bools, other structs and
        /// strings are returned as they are. Any other object becomes its text.
        /// </summary>
        internal static object convertIfcValue(IfcValue value)
        {
            if (value == null)
                return null;
            object val = value.Value;
            if (val.GetType().IsValueType ||
                val is string)
                return val;
            return val.ToString();
        }

        /// <summary>
        /// Picks the IFC value type from the runtime type. Null becomes integer 0, reference types
        /// become labels, double and float become reals, and int, byte, short and ushort become
        /// integers. Long, ulong and a uint above int.MaxValue become labels, so 3000000000u is
        /// stored as the label "3000000000". Booleans, DateTime and enums get boolean, date-time
        /// and integer values, and any other struct becomes a label.
        /// </summary>
        internal static IfcValue getIfcValue(object value)
        {
            if (value == null)
                return new IfcInteger(0);
            Type t = value.GetType();
            if (!t.IsValueType || value is string)
                return new IfcLabel(value.ToString());
            if (t == typeof(double) || t == typeof(float))
                return new IfcReal(Convert.ToDouble(value));
            else if (t == typeof(int) || (t == typeof(uint) && (uint)value <= int.MaxValue) ||
                t == typeof(byte) ||
                t == typeof(short) || t == typeof(ushort))
                return new IfcInteger(int.Parse(value.ToString()));
            else if (t == typeof(Int64) || t == typeof(UInt64) || t == typeof(uint))
                return new IfcLabel(value.ToString());
            else if (t == typeof(bool))
                return new IfcBoolean((bool)value);
            else if (t == typeof(DateTime))
                return new IfcDateTime((DateTime)value);
            else if (t.IsEnum)
                return new IfcInteger(value.GetHashCode());
            else
                return new IfcLabel(value.ToString());
        }

        internal void FillIFCXproperties(IfcObjectDefinition elem)
        {
            // The reserved groups are applied first; that call returns on its own when the
            // definition is not a product.
            FillIFCTypeXproperties(elem as IfcProduct);
            if (elem == null)
                return;
            // The reserved groups are not skipped here, so they are also written out as property
            // sets.
            foreach (ixvoToProperties item in this)
            {
                if (item.Properties.Count == 0)
                    continue;

                List<IfcProperty> props = new List<IfcProperty>();
                foreach (MiviTro.Professional.vdObjects.vdXProperty prop in item.Properties)
                {
                    // Quantities with a length, area, volume or mass unit become the matching IFC
                    // measure. A quantity with another unit, and every plain property, go through
                    // getIfcValue.
                    if (prop is vdXPropertyIFCQuantity)
                    {
                        vdXPropertyIFCQuantity qty = prop as vdXPropertyIFCQuantity;
                        if (qty.UnitType == UnitTypeEnum.LENGTHUNIT)
                            props.Add(new IfcPropertySingleValue(elem.Database, prop.Name, new IfcLengthMeasure((double)prop.PropValue)));
                        else if (qty.UnitType == UnitTypeEnum.AREAUNIT)
                            props.Add(new IfcPropertySingleValue(elem.Database, prop.Name, new IfcAreaMeasure((double)prop.PropValue)));
                        else if (qty.UnitType == UnitTypeEnum.VOLUMEUNIT)
                            props.Add(new IfcPropertySingleValue(elem.Database, prop.Name, new IfcVolumeMeasure((double)prop.PropValue)));
                        else if (qty.UnitType == UnitTypeEnum.MASSUNIT)
                            props.Add(new IfcPropertySingleValue(elem.Database, prop.Name, new IfcMassMeasure((double)prop.PropValue)));
                        else
                            props.Add(new IfcPropertySingleValue(elem.Database, prop.Name, getIfcValue(prop.PropValue)));
                    }
                    else
                        props.Add(new IfcPropertySingleValue(elem.Database, prop.Name, getIfcValue(prop.PropValue)));
                }

                if (props.Count > 0)
                {
                    IfcPropertySet pset = new IfcPropertySet(item.Name, props);
                    // The relation is built from the element and the new set; its reference is not
                    // used afterwards.
                    IfcRelDefinesByProperties rel = new IfcRelDefinesByProperties(elem, pset);
                }
            }
        }

        /// <summary>
        /// The value is taken as a DateTime tick count (100 ns units) from DateTime.MinValue, and
        /// the cast truncates any fraction. Callers pass a time already multiplied by timeFact.
        /// </summary>
        private static DateTime getTime(double seconds)
        {
            return new DateTime((long)seconds);
        }

        private void FillIFCTypeXproperties(IfcProduct product)
        {
            if (product == null)
                return;

            // Without a non-empty type group the method returns before the element part, so Tag
            // and ObjectType are then not applied either.
            ixvoToProperties Xproperties = FindName(IFC_TYPE_PROPS);
            if (Xproperties == null)
                return;
            if (Xproperties.Properties.Count == 0)
                return;
            Type type = product.GetType();

            foreach (MiviTro.Professional.vdObjects.vdXProperty prop in Xproperties.Properties)
            {
                // Any failure while setting, such as a value of the wrong type, is swallowed and
                // the next property is tried.
                try
                {
                    // Each stored property is matched by name to a public instance property
                    // declared on the product's own runtime class, not an inherited one. Names
                    // with no match are skipped.
                    PropertyInfo pt = type.GetProperty(prop.Name, BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.Instance | BindingFlags.GetProperty | BindingFlags.SetProperty);
                    if (pt == null) continue;
                    else
                        pt.SetValue(product, prop.PropValue, null);
                }
                catch { }
            }

            if (product is IfcElement)
            {
                ixvoToProperties elem_props = FindName(IFC_ELEMENT_PROPS);
                if (elem_props == null)
                    return;
                if (elem_props.Properties.Count == 0)
                    return;

                // Tag and ObjectType are copied only when stored as non-empty strings; otherwise
                // the element keeps its current value.
                string obType = elem_props.Properties["Tag"] as string;
                if (obType != null && obType != "")
                    (product as IfcElement).Tag = obType;
                obType = elem_props.Properties["ObjectType"] as string;
                if (obType != null && obType != "")
                    (product as IfcElement).ObjectType = obType;
            }
        }

        private void FillFromIFCTypeProperties(IfcProduct product)
        {
            if (product == null)
                return;
            vdXProperties _Xproperties = null;
            Type type = product.GetType();
            // Reads the same kind of properties that FillIFCTypeXproperties writes back: public
            // instance properties declared on the product's own class.
            PropertyInfo[] props = type.GetProperties(BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.Instance | BindingFlags.GetProperty | BindingFlags.SetProperty);
            foreach (PropertyInfo prop in props)
            {
                if (!prop.CanWrite || !prop.CanRead)
                    continue;
                Type proptype = prop.PropertyType;
                // Only primitive types such as double, int or bool are kept; strings, enums, other
                // structs and reference types are skipped.
                if (!proptype.IsPrimitive || proptype.IsEnum)
                    continue;
                // The reserved type group is created on the first kept property, so a product with
                // none gets no such group.
                if (_Xproperties == null)
                    _Xproperties = Add(IFC_TYPE_PROPS).Properties;
                _Xproperties.Add(prop.Name, prop.GetValue(product, null));
            }

            IfcElement elem = product as IfcElement;
            if (elem != null)
            {
                vdXProperties elem_props = null;
                // Tag and ObjectType are stored only when they differ from the empty string, and
                // whichever comes first creates the element group.
                if (elem.Tag != "")
                {
                    elem_props = Add(IFC_ELEMENT_PROPS).Properties;
                    elem_props.Add("Tag", elem.Tag);
                }
                if (elem.ObjectType != "")
                {
                    if (elem_props == null)
                        elem_props = Add(IFC_ELEMENT_PROPS).Properties;
                    elem_props.Add("ObjectType", elem.ObjectType);
                }
            }
        }

        internal void FillFromIFC(IfcObjectDefinition product, ixvoToDocument ifcdoc)
        {
            // The reserved groups are filled before the null check, because that call handles a
            // null or non-product definition itself.
            FillFromIFCTypeProperties(product as IfcProduct);
            if (product == null) return;

            // Converts IFC time values to DateTime ticks as the project's time unit scale times
            // 10,000,000 ticks per second. With a scale of 1, a time of 2.5 becomes 25,000,000
            // ticks, which is 2.5 seconds after DateTime.MinValue.
            double timeFact = ifcdoc.Project.Units.UnitTypeScale(UnitTypeEnum.TIMEUNIT) * 10000000.0;
            ReadOnlyCollection<IfcRelDefinesByProperties> propDefs = null;
            // Property relations come from a context or an object; any other definition has none,
            // and the method stops.
            IfcContext ifc_context = product as IfcContext;
            if (ifc_context != null)
                propDefs = ifc_context.IsDefinedBy;
            else
            {
                IfcObject ifc_object = product as IfcObject;
                if (ifc_object != null)
                    propDefs = ifc_object.IsDefinedBy;
            }

            if (propDefs == null) return;

            for (int i = 0; i < propDefs.Count; i++)
            {
                IfcPropertySetDefinition psetDef = propDefs[i].RelatingPropertyDefinition;
                if (psetDef != null)
                {
                    if (psetDef is IfcElementQuantity)
                    {
                        IfcElementQuantity qset = psetDef as IfcElementQuantity;
                        if (qset.Quantities != null && qset.Quantities.Count > 0)
                        {
                            // Add returns an existing group of that name, so sets with equal names
                            // (ignoring case) merge into one group.
                            ixvoToProperties prop = this.Add(qset.Name);
                            foreach (IfcPhysicalQuantity qty in qset.Quantities)
                            {
                                // Null quantities are skipped, and within a group the first
                                // quantity of a name wins; later ones with that name are dropped.
                                if (qty == null || prop.Properties.FindName(qty.Name) != null)
                                    continue;
                                // Length, area, volume and weight keep their unit as an IFC
                                // quantity property. Counts and times become plain properties, and
                                // other quantity types are not read.
                                if (qty is IfcQuantityLength)
                                    prop.Properties.AddItem(new vdXPropertyIFCQuantity(qty.Name, (qty as IfcQuantityLength).LengthValue, UnitTypeEnum.LENGTHUNIT));
                                else if (qty is IfcQuantityArea)
                                    prop.Properties.AddItem(new vdXPropertyIFCQuantity(qty.Name, (qty as IfcQuantityArea).AreaValue, UnitTypeEnum.AREAUNIT));
                                else if (qty is IfcQuantityVolume)
                                    prop.Properties.AddItem(new vdXPropertyIFCQuantity(qty.Name, (qty as IfcQuantityVolume).VolumeValue, UnitTypeEnum.VOLUMEUNIT));
                                else if (qty is IfcQuantityWeight)
                                    prop.Properties.AddItem(new vdXPropertyIFCQuantity(qty.Name, (qty as IfcQuantityWeight).WeightValue, UnitTypeEnum.MASSUNIT));
                                else if (qty is IfcQuantityCount)
                                    prop.Properties.AddItem(new MiviTro.Professional.vdObjects.vdXProperty() { Name = qty.Name, PropValue = (qty as IfcQuantityCount).CountValue });
                                else if (qty is IfcQuantityTime)
                                    prop.Properties.AddItem(new MiviTro.Professional.vdObjects.vdXProperty() { Name = qty.Name, PropValue = getTime((qty as IfcQuantityTime).TimeValue * timeFact) });
                            }
                        }
                    }
                    else if (psetDef is IfcPropertySet)
                    {
                        IfcPropertySet pset = psetDef as IfcPropertySet;
                        if (pset.HasProperties != null && pset.HasProperties.Count > 0)
                        {
                            ixvoToProperties prop = this.Add(pset.Name);
                            foreach (KeyValuePair<string, IfcProperty> kv in pset.HasProperties)
                            {
                                IfcProperty propSingle = kv.Value;
                                string name = propSingle.Name;
                                // As with quantities, the first property of a given name in a
                                // group wins.
                                if (prop.Properties.FindName(name) != null)
                                    continue;

                                IfcPropertySingleValue propSingleval = propSingle as IfcPropertySingleValue;
                                IfcPropertyListValue propList = propSingle as IfcPropertyListValue;
                                if (propSingleval != null)
                                {
                                    // Measure values are stored as typed quantities so that
                                    // FillIFCXproperties can write them back as the same measure.
                                    // Time measures become DateTime values.
                                    if (propSingleval.NominalValue is IfcLengthMeasure)
                                        prop.Properties.AddItem(new vdXPropertyIFCQuantity(name, (double)propSingleval.NominalValue.Value, UnitTypeEnum.LENGTHUNIT));
                                    else if (propSingleval.NominalValue is IfcAreaMeasure)
                                        prop.Properties.AddItem(new vdXPropertyIFCQuantity(name, (double)propSingleval.NominalValue.Value, UnitTypeEnum.AREAUNIT));
                                    else if (propSingleval.NominalValue is IfcVolumeMeasure)
                                        prop.Properties.AddItem(new vdXPropertyIFCQuantity(name, (double)propSingleval.NominalValue.Value, UnitTypeEnum.VOLUMEUNIT));
                                    else if (propSingleval.NominalValue is IfcMassMeasure)
                                        prop.Properties.AddItem(new vdXPropertyIFCQuantity(name, (double)propSingleval.NominalValue.Value, UnitTypeEnum.MASSUNIT));
                                    else if (propSingleval.NominalValue is IfcTimeMeasure)
                                        prop.Properties.AddItem(new MiviTro.Professional.vdObjects.vdXProperty() { Name = name, PropValue = getTime((double)propSingleval.NominalValue.Value * timeFact) });
                                    else
                                    {
                                        // Other values are unwrapped, strings are decoded from
                                        // their STEP encoding, and null values are not added.
                                        object value = convertIfcValue(propSingleval.NominalValue);
                                        if (value is string)
                                            value = GeometryGym.STEP.ItfStringDecoder.DecodeItfString(value.ToString(), false);
                                        if (value != null)
                                            prop.Properties.AddItem(new MiviTro.Professional.vdObjects.vdXProperty() { Name = name, PropValue = value });

                                    }
                                }
                                else if (propList != null)
                                {
                                    int count = propList.NominalValue.Count;
                                }
                                
                            }
                        }
                    }
                }
            }
        }


    }
}

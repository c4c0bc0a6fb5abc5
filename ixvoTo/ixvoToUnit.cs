/*
 * Describes measurement units for the IFC project. ixvoToUnit stores a unit type, a base unit name
 * and a scale; it converts to a GeometryGym IFC unit and round-trips through a comma-separated
 * string. ixvoToUnits keeps at most one unit per type, indexed both by position in a list and by
 * the upper-cased type name in a dictionary, and both structures are always updated together. A
 * new collection starts with length, area, volume and mass defaults. Every add path overwrites an
 * existing unit of the same type in place instead of adding a second one. Units read from an IFC
 * model are reduced to type, name and SI factor before being added.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Globalization;

using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Generics;


namespace ixvoTo
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdIFCUnit))]
    [Guid("79ECA4D5-8DC6-4FD7-BA22-AE9F3F288CD9")]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    public  class ixvoToUnit : BaseObject,IvdIFCUnit, IFromString
    {
       /// <summary>
       /// Builds an IFC unit for this entry, and the type name must match an IfcUnitEnum member. If
       /// the base name does not parse, length, area and volume fall back to their SI names, while
       /// other types fall back to METRE marked as non-SI. A plain SI unit is returned only when
       /// both the name and the scale match; otherwise the result is a conversion-based unit named
       /// BaseUnitName, with UnitScale measured in the SI unit.
       /// </summary>
       internal GeometryGym.Ifc.IfcUnit ToIFCUNIT(GeometryGym.Ifc.DatabaseIfc dbifc)
       {
           GeometryGym.Ifc.IfcUnitEnum unitType = (GeometryGym.Ifc.IfcUnitEnum)Enum.Parse(typeof(GeometryGym.Ifc.IfcUnitEnum), mUnitType.ToString());
           GeometryGym.Ifc.IfcSIUnitName unitname = GeometryGym.Ifc.IfcSIUnitName.METRE;
           bool isSIName = true;
           bool isSIScale = false;
           try
           {
               unitname = (GeometryGym.Ifc.IfcSIUnitName)Enum.Parse(typeof(GeometryGym.Ifc.IfcSIUnitName), mBaseUnitName);
           }
           catch
           {
               if (unitType == GeometryGym.Ifc.IfcUnitEnum.LENGTHUNIT)
                   unitname = GeometryGym.Ifc.IfcSIUnitName.METRE;
               else if (unitType == GeometryGym.Ifc.IfcUnitEnum.AREAUNIT)
                   unitname = GeometryGym.Ifc.IfcSIUnitName.SQUARE_METRE;
               else if (unitType == GeometryGym.Ifc.IfcUnitEnum.VOLUMEUNIT)
                   unitname = GeometryGym.Ifc.IfcSIUnitName.CUBIC_METRE;
               else
               {
                   unitname = GeometryGym.Ifc.IfcSIUnitName.METRE;
                   isSIName = false;
               }
           }
           // The scale is compared exactly with each IfcSIUnit.mFactors entry, and the index of
           // the first match becomes the prefix. For example, a LENGTHUNIT named FOOT whose scale
           // equals no entry keeps NONE and ends up as a conversion-based unit FOOT over METRE.
           GeometryGym.Ifc.IfcSIPrefix prefix = GeometryGym.Ifc.IfcSIPrefix.NONE;
           for (int i = 0; i < GeometryGym.Ifc.IfcSIUnit.mFactors.Length; i++)
           {
               if (mUnitScale == GeometryGym.Ifc.IfcSIUnit.mFactors[i])
               {
                   prefix = (GeometryGym.Ifc.IfcSIPrefix)i;
                   isSIScale = true;
                   break;
               }
           }
           GeometryGym.Ifc.IfcSIUnit siunit = new GeometryGym.Ifc.IfcSIUnit(dbifc, unitType, prefix, unitname);
           if (isSIName && isSIScale)
               return siunit;
           return new GeometryGym.Ifc.IfcConversionBasedUnit(unitType, mBaseUnitName, new GeometryGym.Ifc.IfcMeasureWithUnit(new GeometryGym.Ifc.IfcNumericMeasure(mUnitScale), siunit));
       }
        /// <summary>
        /// The defaults describe an untyped unit with no name and a scale of 1.
        /// </summary>
        UnitTypeEnum mUnitType = UnitTypeEnum.USERDEFINED;
        string mBaseUnitName = "";
        double mUnitScale = 1;
        public ixvoToUnit()
            : base()
        {

        }

        #region IvdIFCUnit interface implementation
        public UnitTypeEnum UnitType
        {
            get { return mUnitType; }
            // The type can be set only inside the assembly, because the collection keys units by
            // it.
            internal set { mUnitType = value; }
        }
        public string BaseUnitName
        {
            get { return mBaseUnitName; }
            set { mBaseUnitName = value; }
        }
        public double UnitScale
        {
            get { return mUnitScale; }
            set { mUnitScale = value; }
        }
        #endregion
        public override string ToString()
        {
            // The invariant culture keeps the decimal point fixed so that FromString can read the
            // text back, e.g. "LENGTHUNIT,METRE,0.001".
            return string.Format("{0},{1},{2}", UnitType.ToString(), BaseUnitName, UnitScale.ToString(CultureInfo.InvariantCulture)); 
        }
	    /// <summary>
	    /// Parses the ToString layout. A null string changes nothing, missing parts leave their
	    /// fields alone, and extra parts are ignored. A type or scale that fails to parse still
	    /// overwrites its field with the default that TryParse outputs, so "LENGTHUNIT,METRE,abc"
	    /// leaves a scale of 0.
	    /// </summary>
	    public void FromString(string str) 
	    {
            if (str == null)
                return;
            string[] ss = str.Split(new char[] { ',' });
            if (ss.Length >= 1)
                Enum.TryParse<UnitTypeEnum>(ss[0], out mUnitType);
            if (ss.Length >= 2)
                mBaseUnitName = ss[1];
            if (ss.Length >=3)
                double.TryParse(ss[2], NumberStyles.Float, CultureInfo.InvariantCulture, out mUnitScale);
	    }

        public string ToString(Serializer serializer)
        {
            return ToString();
        }
    }

    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdIFCUnits))]
    [Guid("39383396-6B34-4683-9C6B-393253287A66")]
    [TypeConverter(typeof(CollectionTypeConverter))]
    public  class ixvoToUnits : BaseObject, IvdIFCUnits, System.Collections.IEnumerable
    {
        /// <summary>
        /// Maps the upper-cased UnitType name to its unit. mlist holds the same instances in
        /// insertion order for index access, Count and enumeration.
        /// </summary>
        Dictionary<string , ixvoToUnit> munits = new Dictionary<string, ixvoToUnit>();
        vdArray<ixvoToUnit> mlist = new vdArray<ixvoToUnit>();
        public ixvoToUnits()
            : base()
        {
            // Every new collection, clones included, starts with these four entries. Later adds of
            // the same type overwrite them in place.
            AddItem(UnitTypeEnum.LENGTHUNIT, GeometryGym.Ifc.IfcSIUnitName.METRE.ToString(), 1);
            AddItem(UnitTypeEnum.AREAUNIT, GeometryGym.Ifc.IfcSIUnitName.SQUARE_METRE.ToString(), 1);
            AddItem(UnitTypeEnum.VOLUMEUNIT, GeometryGym.Ifc.IfcSIUnitName.CUBIC_METRE.ToString(), 1);
            AddItem(UnitTypeEnum.MASSUNIT, GeometryGym.Ifc.IfcSIUnitName.GRAM.ToString(), 1);
        }
        bool IsValidIndex(int index)
        {
            return ((index >= 0) && (index < mlist.Count));
        }
        public ixvoToUnit this[int index]
        {
            get
            {
                if (!IsValidIndex(index))
                    throw new ArgumentOutOfRangeException("ixvoToUnits:(index < 0 || index >= Count)"); 
                return mlist[index];
            }
        }
        /// <summary>
        /// Returns null rather than throwing when no unit of that type is present.
        /// </summary>
        public ixvoToUnit this[UnitTypeEnum item]
        {
            get
            {
                string key = item.ToString().ToUpper();
                if (munits.ContainsKey(key))
                    return munits[key];
                return null;
            }
        }
        internal double UnitTypeScale(UnitTypeEnum item)
        {
            // A missing unit type counts as a scale of 1.
            ixvoToUnit u = this[item];
            if (u == null)
                return 1;
            return u.UnitScale;
        }
        public int Count
        {
            get { return mlist.Count; }
        }
        /// <summary>
        /// If the type already exists, the incoming values are copied into the stored instance and
        /// the argument itself is not kept. References held elsewhere therefore stay valid and list
        /// order is preserved. It returns true in both cases.
        /// </summary>
        bool AddItem(ixvoToUnit value)
        {
            string key = value.UnitType.ToString().ToUpper();
            if (munits.ContainsKey(key))
            {
                ixvoToUnit u = munits[key];
                u.UnitType = value.UnitType;
                u.BaseUnitName = value.BaseUnitName;
                u.UnitScale = value.UnitScale;
                return true;
            }
            mlist.AddItem(value);
            munits.Add(key, value);
            return true;
        }
        /// <summary>
        /// Follows the same overwrite rule as the private overload, but returns the instance
        /// actually stored, which is the old one when the type already existed.
        /// </summary>
        public ixvoToUnit AddItem(UnitTypeEnum unitType, string baseUnitName, double unitScale)
        {
            string key = unitType.ToString().ToUpper();
            ixvoToUnit u;
            if (munits.ContainsKey(key))
            {
                u = munits[key];
                u.UnitType = unitType;
                u.BaseUnitName = baseUnitName;
                u.UnitScale = unitScale;
                return u;
            }
            u = new ixvoToUnit();
            u.UnitType = unitType;
            u.BaseUnitName = baseUnitName;
            u.UnitScale = unitScale;
            AddItem(u);
            return u;
        }
        internal ixvoToUnit AddItem(GeometryGym.Ifc.IfcNamedUnit unit)
        {
            if (unit == null)
                return null;
            // The IFC unit type is matched case-insensitively against UnitTypeEnum. A named unit
            // that is neither SI nor conversion-based is added with an empty base name and a
            // factor of 1.
            UnitTypeEnum unitType = (UnitTypeEnum)Enum.Parse(typeof(UnitTypeEnum), unit.UnitType.ToString(), true);
            string baseUnit = "";
            double factor = 1;
            if (unit is  GeometryGym.Ifc.IfcSIUnit )
            {
                baseUnit = ((GeometryGym.Ifc.IfcSIUnit)unit).Name.ToString();
                factor = ((GeometryGym.Ifc.IfcSIUnit)unit).getSIFactor();
            }
            else if (unit is  GeometryGym.Ifc.IfcConversionBasedUnit)
            {
                // For a conversion-based unit, the base name prefers the SI unit that the
                // conversion refers to. It falls back to the unit's own name when that is missing
                // or not an SI unit.
                if (((GeometryGym.Ifc.IfcConversionBasedUnit)unit).ConversionFactor != null)
                {
                    GeometryGym.Ifc.IfcSIUnit siu = ((GeometryGym.Ifc.IfcConversionBasedUnit)unit).ConversionFactor.UnitComponent as GeometryGym.Ifc.IfcSIUnit;
                    if (siu != null)
                        baseUnit = siu.Name.ToString();
                }
                if (baseUnit == "")
                    baseUnit = ((GeometryGym.Ifc.IfcConversionBasedUnit)unit).Name.ToString();
                factor = ((GeometryGym.Ifc.IfcConversionBasedUnit)unit).getSIFactor();
            }
            return AddItem(unitType, baseUnit, factor);
        }
        internal void InitLengthUnits(LengthUnits unit)
        {
            // The length unit is stored as METRE, with the scale that ixvoToDocument.UnitScale
            // gives for the chosen LengthUnits.
            AddItem(UnitTypeEnum.LENGTHUNIT, GeometryGym.Ifc.IfcSIUnitName.METRE.ToString(), ixvoToDocument.UnitScale(unit));
        }
        /// <summary>
        /// Maps the length scale back by exact comparison: 0.001 is millimetre, 0.01 centimetre,
        /// 0.0254 inch and the feet factor foot. Any other value, such as 1 or 1000, reports Metre.
        /// A length unit must be present, since its scale is read without a null check.
        /// </summary>
        internal LengthUnits LUnits
        {
            get 
            {
                ixvoToUnit u = this[UnitTypeEnum.LENGTHUNIT];
                if (u.UnitScale == 0.001)
                    return LengthUnits.Millimetre;
                if (u.UnitScale == 0.01)
                    return LengthUnits.Centimetre;
                if (u.UnitScale == 0.0254)
                    return LengthUnits.Inch;
                if (u.UnitScale == GeometryGym.Ifc.IfcUnitAssignment.FeetToMetre)
                    return LengthUnits.Foot;
                return LengthUnits.Metre; 
            }
        }
        public void RemoveAll()
        {
            // Clears both structures together so that index and type lookups stay consistent.
            mlist.RemoveAll();
            munits.Clear();
        }
        public void Serialize(Serializer serializer)
        {
            // Only items are read back. DeSerialize accepts "_Item" and returns false for
            // "_Count", and each loaded unit goes through AddItem, so it overwrites the
            // constructor default of its type.
            serializer.Serialize(Count, "_Count");
            for (int i = 0; i < Count; i++)
                serializer.Serialize(this[i], "_Item");
        }
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if ((fieldname == "_Item") && (value != null))
                AddItem(value as ixvoToUnit);
            else
                return false;
            return true;
        }

        public object Clone()
        {
            // The clone copies values into fresh units. Because the constructor seeds defaults, a
            // clone of an emptied collection still holds the four default units.
            ixvoToUnits us = new ixvoToUnits();
            for (int i = 0; i < Count; i++)
            {
                ixvoToUnit u = this[i];
                us.AddItem(u.UnitType, u.BaseUnitName, u.UnitScale);
            }
            return us;
        }
        #region IEnumerable Members

        public IEnumerator GetEnumerator()
        {
            return mlist.GetEnumerator();
        }

        #endregion
    }
}

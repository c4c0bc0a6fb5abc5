/*
 * Shows a numeric IFC quantity property together with its unit. vdXPropertyIFCQuantity stores a
 * value and a unit type, and finds its unit by climbing from its owning vdXProperties to the
 * owning ixvoToProperties and then to the project units of that set's document. Quantity is a
 * short-lived helper that formats the value with the owner's precision and appends a unit suffix
 * chosen from the resolved scale.
 */
using System;
using System.Runtime.InteropServices;

using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
 
namespace ixvoTo
{
    class Quantity
    {
        double mvalue = 0;
        vdXPropertyIFCQuantity mowner;

        public double Value
        {
            get { return mvalue; }
            set { mvalue = value; }
        }
        public Quantity()
        { }
        internal Quantity(double value)
        {
            mvalue = value;
        }
        internal vdXPropertyIFCQuantity Owner
        {
            get { return mowner; }
            set { mowner = value; }
        }
        /// <summary>
        /// With no resolved unit, the raw value is printed. Otherwise the value gets exactly
        /// Precision decimals, trailing zeros and a bare point are trimmed, and a suffix is added.
        /// For example, Precision 3, value 2.5 and scale 0.001 give "2.5 mm" for a length and "2.5
        /// mm ²" for an area.
        /// </summary>
        public override string ToString()
        {
            double scale = Owner.UnitScale;
            if (scale == 0)
                return Value.ToString();
            string frm = string.Format("0.{0}", new string('0', (int)Owner.lunits.Precision));
            string ret = Value.ToString(frm, MiviTro.Serialize.Activator.GetNumberFormat());
            // Trimming happens only when decimals exist, so zeros in the integer part survive. For
            // example, "100.000" becomes "100", and with Precision 0 nothing is trimmed.
            if ((int)Owner.lunits.Precision > 0)
                ret = ret.TrimEnd('0').TrimEnd('.');
            if ((Owner.UnitType == UnitTypeEnum.LENGTHUNIT) || (Owner.UnitType == UnitTypeEnum.AREAUNIT) || (Owner.UnitType == UnitTypeEnum.VOLUMEUNIT))
            {
                if (scale == 1)
                    ret += " m";
                else if (scale == 0.01)
                    ret += " cm";
                else if (scale == 0.001)
                    ret += " mm";
                else if (scale == GeometryGym.Ifc.IfcUnitAssignment.FeetToMetre)
                    ret += " feet";
                else if (scale == 0.0254)
                    ret += " inch";
                else if (scale == 1000)
                    ret += " km";
                else
                    ret += " du";
                // Length scales with no known name get " du" before any area or volume mark.
                if (Owner.UnitType == UnitTypeEnum.AREAUNIT)
                    ret += " ²";
                else if (Owner.UnitType == UnitTypeEnum.VOLUMEUNIT)
                    ret += " ³";
            }
            else if (Owner.UnitType == UnitTypeEnum.MASSUNIT)
            {
                // Mass treats a scale of 1 as grams. Scales other than 1, 1000 and 1e6 get no
                // suffix.
                if (scale == 1)
                    ret += " gr";
                else if (scale == 1000)
                    ret += " kg";
                if (scale == 1e6)
                    ret += " t";
            }
            return ret;
        }
    }

    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdXPropertyIFCQuantity))]
    [Guid("ED91408B-785A-4350-92BD-37B22B30886B")]
    public  class vdXPropertyIFCQuantity : vdXProperty, IvdXPropertyIFCQuantity
    {
        UnitTypeEnum mUnitType = UnitTypeEnum.USERDEFINED;

        public vdXPropertyIFCQuantity()
            :base()
        { }
        public vdXPropertyIFCQuantity(string name, double value, UnitTypeEnum unittype)
            : base()
        {
            Name = name;
            PropValue = value;
            mUnitType = unittype;
        }
        public UnitTypeEnum UnitType
        {
            get { return mUnitType; }
        }
        public ixvoToUnit ReferenceUnit
        {
            get
            {
                // Resolution needs the full chain: this property inside a vdXProperties whose
                // owner is an ixvoToProperties attached to an IFC document. Any broken link yields
                // null.
                vdXProperties ifcs = Owner as vdXProperties;
                if (ifcs == null)
                    return null;
                ixvoToProperties ifc = ifcs.Owner as ixvoToProperties;
                if ((ifc == null) || (ifc.IFCDocument == null))
                    return null;
                return ifc.IFCDocument.Project.Units[UnitType];
            }
        }
        public double UnitScale
        {
            get
            {
                ixvoToUnit u = ReferenceUnit;
                // 0 here signals an unresolved unit, which Quantity.ToString then prints
                // unformatted.
                if (u == null)
                    return 0;
                return u.UnitScale;
            }
        }
        public override string ToString()
        {
            vdXPropertyIFCQuantity q = this;
            // PropValue must hold a double for this cast to succeed. The text reads like
            // "Width=(2.5 m)".
            return Name + "=(" + new Quantity((double)q.PropValue) { Owner = q}.ToString() + ")";
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // UnitType is set only by the constructor and by DeSerialize, so it must be stored for
            // a reload to resolve the same unit.
            serializer.Serialize(mUnitType, "UnitType");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "UnitType")
                mUnitType = (UnitTypeEnum)value;
            else
                return false;
            return true;
        }
    }
}

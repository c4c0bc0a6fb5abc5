using System;
using System.Runtime.InteropServices;

namespace IxreNia
{
    /// <summary>
    /// COM wrapper of one extended property (name, type and value) of an engine object. The value
    /// goes through the same conversions as the property collection (cvdXproperties).
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdXProperty))]
    public class cvdXproperty : IxveVo.vdXProperty
    {
        internal MiviTro.Professional.vdObjects.vdXProperty Wrapper;

        public cvdXproperty(MiviTro.Professional.vdObjects.vdXProperty wrapObj)
        {
            Wrapper = wrapObj;
        }

        public object WrapperObject
        {
            get { return Wrapper; }
        }

        public int objectptr
        {
            get { return unchecked((int)Marshal.GetIUnknownForObject(Wrapper).ToInt64()); }
        }

        public string Name
        {
            get { return Wrapper.Name; }
            set { Wrapper.Name = value; }
        }

        public object Value
        {
            get { return cvdXproperties.getXpropvariantValue(Wrapper); }
            set { cvdXproperties.setXpropValue(Wrapper, Type, value); }
        }

        public IxveVo.VdConstXPropType Type
        {
            get { return cvdXproperties.getXpropType(Wrapper); }
            set { cvdXproperties.setXpropValue(Wrapper, value, Wrapper.PropValue); }
        }
    }
}

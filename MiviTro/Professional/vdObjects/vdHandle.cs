using System;
using System.ComponentModel;
using System.Globalization;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The handle of a document object: an unsigned 64-bit number, written as hexadecimal text
    /// (as in DXF files). 0 means "no handle".
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdHandle))]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class vdHandle : IvdHandle, IFromString, ICloneable
    {
        public const string classname = "vdHandle";

        ulong mValue = 0;
        bool mIsResoved = false;

        public vdHandle()
        {
        }

        public vdHandle(ulong value)
        {
            mValue = value;
        }

        /// <summary>A handle from its hexadecimal text ("1A").</summary>
        public vdHandle(string hexvalue)
        {
            SetValueFromString(hexvalue);
        }

        public ulong Value
        {
            get { return mValue; }
        }

        /// <summary>True once the document has checked the handle against its handle table.</summary>
        [Browsable(false)]
        public bool IsResoved
        {
            get { return mIsResoved; }
            set { mIsResoved = value; }
        }

        public void InternalSetValue(ulong value)
        {
            mValue = value;
        }

        /// <summary>Sets the value from its hexadecimal text; 0 when the text is not a number.</summary>
        public void SetValueFromString(string str)
        {
            ulong val = 0;
            if (!string.IsNullOrEmpty(str))
                ulong.TryParse(str.Trim(), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out val);
            mValue = val;
        }

        public void FromString(string str)
        {
            SetValueFromString(str);
        }

        /// <summary>The value as hexadecimal text.</summary>
        public string ToStringValue()
        {
            return mValue.ToString("X", CultureInfo.InvariantCulture);
        }

        public string ToString(Serializer serializer)
        {
            return ToStringValue();
        }

        public override string ToString()
        {
            return ToStringValue();
        }

        public long ToInt64()
        {
            return unchecked((long)mValue);
        }

        public bool Equals(vdHandle p)
        {
            return !ReferenceEquals(p, null) && p.mValue == mValue;
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as vdHandle);
        }

        public override int GetHashCode()
        {
            return mValue.GetHashCode();
        }

        public object Clone()
        {
            return new vdHandle(mValue) { mIsResoved = mIsResoved };
        }
    }
}

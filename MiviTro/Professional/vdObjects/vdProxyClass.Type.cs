using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// A class of another program registered in a document: the name it is written under, its
    /// full type name and the assembly (dll) that holds it, so the document can create it when
    /// read again, or a proxy (vdProxyFigure/vdProxyObject) when the assembly is not there.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdProxyClass))]
    public class vdProxyClass : IvdProxyClass, IVDSerialise, ICloneable
    {
        public const string classname = "vdProxyClass";

        byte mProxyType = 0;
        string mCommonName = "";
        string mFullTypeName = "";
        string mDllName = "";
        string mDllFileName = "";

        public vdProxyClass()
        {
        }

        public vdProxyClass(byte proxytype, string CommonName, string FullTypeName, string DllName, string DllFileName)
        {
            mProxyType = proxytype;
            mCommonName = CommonName ?? "";
            mFullTypeName = FullTypeName ?? "";
            mDllName = DllName ?? "";
            mDllFileName = DllFileName ?? "";
        }

        /// <summary>1 for a figure (drawn through vdProxyFigure), 2 for another object.</summary>
        public byte ProxyType { get { return mProxyType; } set { mProxyType = value; } }
        /// <summary>The type name the objects are written under.</summary>
        public string CommonName { get { return mCommonName; } set { mCommonName = value ?? ""; } }
        public string FullTypeName { get { return mFullTypeName; } set { mFullTypeName = value ?? ""; } }
        /// <summary>The assembly name.</summary>
        public string DllName { get { return mDllName; } set { mDllName = value ?? ""; } }
        /// <summary>The file of the assembly.</summary>
        public string DllFileName { get { return mDllFileName; } set { mDllFileName = value ?? ""; } }

        /// <summary>Registers the class in the type table of a stream.</summary>
        internal void AddTypeToActivator(MiviTro.Serialize.Activator activator)
        {
            if (activator == null || mCommonName == "")
                return;
            activator.AddType(mCommonName, mFullTypeName, mDllName, mDllFileName);
        }

        public object Clone()
        {
            return new vdProxyClass(mProxyType, mCommonName, mFullTypeName, mDllName, mDllFileName);
        }

        public override string ToString()
        {
            return mCommonName;
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mProxyType, "ProxyType");
            serializer.Serialize(mCommonName, "CommonName");
            serializer.Serialize(mFullTypeName, "FullTypeName");
            serializer.Serialize(mDllName, "DllName");
            serializer.Serialize(mDllFileName, "DllFileName");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            switch (fieldname)
            {
                case "ProxyType": mProxyType = Convert.ToByte(value); return true;
                case "CommonName": mCommonName = (string)value; return true;
                case "FullTypeName": mFullTypeName = (string)value; return true;
                case "DllName": mDllName = (string)value; return true;
                case "DllFileName": mDllFileName = (string)value; return true;
            }
            return false;
        }
    }
}

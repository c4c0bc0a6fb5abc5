/*
 * Holds the raw data of an object whose type is not recognized during loading, a tag for the
 * format of that data, and a vdPrimary slot that can receive an object built from it.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides data for loading objects whose type is unknown.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ILoadUnknownObjectsEventArgs)), Guid("B866E97C-4E0A-4d8a-A6AF-C91902F7F9FF")]
    public class LoadUnknownObjectsEventArgs : System.EventArgs ,ILoadUnknownObjectsEventArgs 
    {
        public const string classname = "LoadUnknownObjectsEventArgs";
        private LoadUnknownObjectsDataType mdataType;
        private object mData;
        private vdPrimary mConvertedObject;

        public LoadUnknownObjectsEventArgs()
        { }
        /// <summary>
        /// Wraps DXF records and marks the data as Dxf; the parameterless constructor leaves Data
        /// null and dataType at the enum's default value.
        /// </summary>
        public LoadUnknownObjectsEventArgs(IDxfRecords records)
        {
            mData = records;
            mdataType = LoadUnknownObjectsDataType.Dxf;
        }
        public LoadUnknownObjectsDataType dataType 
        {
            get { return mdataType; }
            set { mdataType = value; }
        }
        public object Data
        {
            get { return mData; }
            set { mData = value; }
        }
        public vdPrimary ConvertedObject
        {
            get { return mConvertedObject; }
            set { mConvertedObject = value; }
        }
    }
}

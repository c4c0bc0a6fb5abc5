using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdEventArgs
{
    /// <summary>
    /// Arguments of the document's OnFilterOsnap event: the object snap found, and Cancel, which
    /// a handler sets to drop it.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IFilterOsnapEventArgs))]
    public class FilterOsnapEventArgs : EventArgs, IFilterOsnapEventArgs
    {
        readonly OsnapPoint mObjectSnap;
        bool mCancel = false;

        public FilterOsnapEventArgs(OsnapPoint objectSnap)
        {
            mObjectSnap = objectSnap;
        }

        public OsnapPoint ObjectSnap { get { return mObjectSnap; } }

        public Boolean Cancel { get { return mCancel; } set { mCancel = value; } }
    }
}

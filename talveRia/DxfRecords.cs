/*
 * Exposes a list of DxfRecord items to COM as a read-only collection; the constructor's list
 * replaces the initial empty one, and when it is null Count reports 0 and the indexer returns null
 * without touching the list.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;

namespace talveRia
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IDxfRecords))]
    [Guid("C0BC799B-3FCE-4712-B633-4871C3E82C58")]
    public class DxfRecords : IDxfRecords
    {
        vdArray<DxfRecord> mList = new vdArray<DxfRecord>();

        internal DxfRecords(vdArray<DxfRecord> list)
        {
            mList = list;
        }

        public int Count
        {
            get
            {
                if (mList == null)
                    return 0;
                else
                    return mList.Count;
            }
        }

        public IDxfRecord this[int index]
        {
            get
            {
                if (mList == null)
                    return null;
                else
                    return mList[index];
            }
        }
    }
}

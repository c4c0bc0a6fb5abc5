/*
 * Wraps a MiviTro vdLineTypes collection for COM clients, offering lookup by index or name, Count
 * and Add, each result wrapped in a new cvdLineType. The shared IgnoreDeleted flag makes the
 * indexer and Count skip line types marked Deleted. Unlike the other collections, this one has no
 * enumerator.
 */
using System;
using MiviTro.Professional.vdObjects;
using System.Runtime.InteropServices;

namespace IxreNia
{
    [GuidAttribute("F7D458AB-75A1-4dfb-8223-6FED78062C1B")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdLineTypes))]
    public class cvdLineTypes : cvdObject, IxveVo.vdLineTypes
    {
        internal MiviTro.Professional.vdCollections.vdLineTypes Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLineTypes)mObj; }
        }

        internal cvdLineTypes(MiviTro.Professional.vdCollections.vdLineTypes wrapObj) { mObj = wrapObj; }
        /// <summary>
        /// Follows cvdDocument.mIgnoreDeleted on every read.
        /// </summary>
        private bool IgnoreDeleted { get => cvdDocument.mIgnoreDeleted; }
        public IxveVo.vdLineType this[int Index]
        {
            get {
                // Index counts live line types when hiding is on; for L1, L2 (deleted), L3, index
                // 1 gives L3. An index that is not found falls through to the raw indexer.
                if (IgnoreDeleted)
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLineType item in Wrapper)
                    {
                        if (item.Deleted)
                            continue;
                        if (i == Index)
                            return new IxreNia.cvdLineType(item);
                        i++;
                    }
                }
                return new IxreNia.cvdLineType(Wrapper[Index]);
            }
        }
        public int Count
        {
            get
            {
                // A full scan counting line types that are not deleted; without hiding it uses the
                // wrapped Count.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLineType item in Wrapper)
                    {
                        if (item.Deleted)
                            continue;
                        cnt++;
                    }
                    return cnt;
                }
                return Wrapper.Count; 
            }
        }
        public IxveVo.vdLineType Add(string LineTypeName)
        {
            return new IxreNia.cvdLineType(this.Wrapper.Add(LineTypeName));
        }
        /// <summary>
        /// Returns null rather than a wrapper when no line type has that name.
        /// </summary>
        public IxveVo.vdLineType FindName(string LineTypeName)
        {
            MiviTro.Professional.vdPrimaries.vdLineType lt = this.Wrapper.FindName(LineTypeName);
            if (lt == null)
                return null;
            return new IxreNia.cvdLineType(lt);
        }
    }
}

/*
 * Exposes section clips to COM clients over a MiviTro vdSectionClips collection held in mObj,
 * wrapping each clip it returns in a new cvdSectionClip. The shared IgnoreDeleted flag hides clips
 * marked Deleted from the indexer, Count and enumeration. Add builds a clip from a name, an origin
 * point and a direction and then adds it to the collection; RemoveAll clears the collection
 * through the wrapped call.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
    [GuidAttribute("080F9623-B92F-4284-B1BB-D9B169F570DF")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdSectionClips))]
    public class cvdSectionCLips : cvdObject, IxveVo.vdSectionClips, System.Collections.IEnumerable
    {
        internal MiviTro.Professional.vdCollections.vdSectionClips Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdSectionClips)mObj; }
        }

        internal cvdSectionCLips(MiviTro.Professional.vdCollections.vdSectionClips wrapObj) { mObj = wrapObj; }
        /// <summary>
        /// Reads the shared cvdDocument.mIgnoreDeleted each time, so filtering tracks that flag.
        /// </summary>
        private bool IgnoreDeleted { get => cvdDocument.mIgnoreDeleted; }

        public IxveVo.vdSectionClip this[int Index]
        {
            get 
            {
                // With hiding on, Index is a position among live clips; if none matches, the raw
                // indexer below is used, and it counts deleted clips too.
                if (IgnoreDeleted)
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdObjects.vdSectionClip item in Wrapper)
                    {
                        if (item.Deleted)
                            continue;
                        if (i == Index)
                            return new IxreNia.cvdSectionClip(item);
                        i++;
                    }
                }
                return new IxreNia.cvdSectionClip(Wrapper[Index]);
            }
        }
        public int Count
        {
            get
            {
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdObjects.vdSectionClip item in Wrapper)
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
        /// <summary>
        /// Both point arguments must be cvdxyz instances or the casts throw. The origin takes the
        /// point's Wrapper value, and the direction is built as a new Vector from the other point's
        /// Wrapper.
        /// </summary>
        public IxveVo.vdSectionClip Add(string Name, IxveVo.vdxyz OriginPoint, IxveVo.vdxyz Direction, short CaluculateNormal)
        {
            vdSectionClip pObject = this.Wrapper.Add(Name);
            pObject.OriginPoint = ((IxreNia.cvdxyz)OriginPoint).Wrapper;
            pObject.Direction = new MiviTro.Geometry.Vector(((IxreNia.cvdxyz)Direction).Wrapper);
            // The clip is handed to AddItem only after its origin and direction are set.
            Wrapper.AddItem(pObject);
            return new IxreNia.cvdSectionClip(pObject);
        }
        public IxveVo.vdSectionClip FindName(string Name)
        {
            MiviTro.Professional.vdObjects.vdSectionClip sc = this.Wrapper.FindName(Name);
            if (sc == null)
                return null;
            return new IxreNia.cvdSectionClip(sc);
        }
        /// <summary>
        /// Always returns true; the argument must be a cvdSectionClip.
        /// </summary>
        public bool AddItem(IxveVo.vdSectionClip Object)
        {
            this.Wrapper.AddItem(((IxreNia.cvdSectionClip)Object).Wrapper);
            return true;
        }
        public bool RemoveItem(IxveVo.vdSectionClip Object)
        {
            return this.Wrapper.RemoveItem(((IxreNia.cvdSectionClip)Object).Wrapper);
        }
        /// <summary>
        /// Delegates to the wrapped RemoveAll, regardless of the hiding flag.
        /// </summary>
        public void RemoveAll()
        {
            this.Wrapper.RemoveAll();
        }
        /// <summary>
        /// Fills an array sized by Count with new wrappers, skipping deleted clips when hiding is
        /// on, and returns that array's enumerator as a fixed snapshot.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int cnt = 0;
            Array items = Array.CreateInstance(typeof(object), Count);
            
            foreach (MiviTro.Professional.vdObjects.vdSectionClip item in Wrapper)
            {
                if (IgnoreDeleted && item.Deleted)
                    continue;
                object Item = new cvdSectionClip(item);
                items.SetValue(Item, cnt);
                cnt++;
            }
            return items.GetEnumerator();
        }
    }
}

/*
 * Gives COM clients a layout collection by wrapping a MiviTro vdLayouts collection held in mObj;
 * each layout it returns is wrapped in a fresh cvdLayout. The shared flag behind IgnoreDeleted
 * controls whether layouts marked Deleted are hidden from the cursor, the indexer, Count and
 * enumeration. Start, Last, Next and Previous drive the wrapped ListPosition cursor, so their
 * results depend on the order in which they are called. MoveBefore and MoveAfter remove the source
 * layout and reinsert it by raw position through GetItemIndex.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;

namespace IxreNia
{
    /// <summary>
    /// COM-visible class exposed through IxveVo.vdLayouts as its default interface, with no
    /// generated class interface; it can also be enumerated.
    /// </summary>
    [GuidAttribute("8840F1F2-E16D-49ac-B095-2D1CD08BCD06")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdLayouts))]
    public class cvdLayouts : cvdObject, IxveVo.vdLayouts, System.Collections.IEnumerable
    {
        /// <summary>
        /// Casts mObj back to the wrapped vdLayouts each time it is read.
        /// </summary>
        internal MiviTro.Professional.vdCollections.vdLayouts Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLayouts)mObj; }
        }

        internal cvdLayouts(MiviTro.Professional.vdCollections.vdLayouts wrapObj) { mObj = wrapObj; }
        /// <summary>
        /// Re-read on each use from the shared cvdDocument.mIgnoreDeleted, so every member follows
        /// the current value of that flag.
        /// </summary>
        private bool IgnoreDeleted { get => cvdDocument.mIgnoreDeleted; }
        #region vdLayouts Members

        public IxveVo.vdLayout Start
        {
            get
            {
                // Positions the cursor on the first layout and, when hiding is on, advances with
                // Next past deleted ones. Example: X (deleted), Y (deleted), Z yields Z.
                object layout = Wrapper.ListPosition.Start();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayout lay =
                        (layout as MiviTro.Professional.vdPrimaries.vdLayout);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayout);
                    }
                    layout = lay;
                }

                // Reached with null when there are no layouts, or when hiding skipped to the end;
                // callers get null instead of a wrapper.
                if (layout == null) return null;
                // Builds a new cvdLayout per call, so repeated reads of one layout return separate
                // objects.
                return new IxreNia.cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout);
            }
        }
        public IxveVo.vdLayout Last
        {
            get
            {
                // Positions the cursor on the final layout and walks back with Previous past
                // deleted layouts.
                object layout = Wrapper.ListPosition.Last();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayout lay =
                        (layout as MiviTro.Professional.vdPrimaries.vdLayout);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayout);
                    }
                    layout = lay;
                }

                if (layout == null) return null;
                return new IxreNia.cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout);
            }
        }
        public IxveVo.vdLayout Next
        {
            get
            {
                // Moves forward from wherever the cursor was left; deleted layouts are stepped
                // over and the cursor stays on the one returned.
                object layout = Wrapper.ListPosition.Next();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayout lay =
                        (layout as MiviTro.Professional.vdPrimaries.vdLayout);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayout);
                    }
                    layout = lay;
                }

                if (layout == null) return null;
                return new IxreNia.cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout);
            }
        }
        public IxveVo.vdLayout Previous
        {
            get
            {
                // Moves backward from the current cursor, stepping over deleted layouts.
                object layout = Wrapper.ListPosition.Previous();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayout lay =
                        (layout as MiviTro.Professional.vdPrimaries.vdLayout);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayout);
                    }
                    layout = lay;
                }

                if (layout == null) return null;
                return new IxreNia.cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout);
            }
        }
        public bool SetPosition(IxveVo.vdLayout entity)
        {
            // Accepts only cvdLayout instances; another implementation of the interface makes the
            // cast throw InvalidCastException.
            return this.Wrapper.ListPosition.SetPosition(((IxreNia.cvdLayout)entity).Wrapper);
        }
        public IxveVo.vdLayout this[int Index]
        {
            get
            {
                // Hiding on makes Index a position among live layouts only: for P, Q (deleted), R,
                // index 1 gives R. An Index beyond the live layouts drops through to the raw
                // indexer, which counts every layout.
                if (IgnoreDeleted)
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayout item in Wrapper)
                    {
                        if (item.Deleted)
                            continue;
                        if (i == Index)
                            return new IxreNia.cvdLayout(item);
                        i++;
                    }
                }
                return new IxreNia.cvdLayout(Wrapper[Index]);
            }
        }
        public int Count
        {
            get
            {
                // Without hiding this is the wrapped Count; with hiding it is a full scan counting
                // live layouts.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayout item in Wrapper)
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
        public IxveVo.vdLayout Add(string Name)
        {
            return new IxreNia.cvdLayout(this.Wrapper.Add(Name));
        }
        public IxveVo.vdLayout FindName(string Name)
        {
            // Returns null when no layout has the given name, instead of wrapping null.
            MiviTro.Professional.vdPrimaries.vdLayout lay = this.Wrapper.FindName(Name);
            if (lay == null)
                return null;
            return new IxreNia.cvdLayout(lay);
        }
        public bool AddItem(IxveVo.vdLayout Object)
        {
            // The return value is fixed at true whatever the wrapped AddItem does.
            this.Wrapper.AddItem(((IxreNia.cvdLayout)Object).Wrapper);
            return true;
        }
        public bool RemoveItem(IxveVo.vdLayout Object)
        {
            return this.Wrapper.RemoveItem(((IxreNia.cvdLayout)Object).Wrapper);
        }
        public void ChangeOrder(IxveVo.vdLayout Object, short ToBack)
        {
            // Only ToBack equal to 1 is passed on as true; 0 and every other short value become
            // false.
            this.Wrapper.ChangeOrder(((IxreNia.cvdLayout)Object).Wrapper, ToBack == 1);
        }
        /// <summary>
        /// The source is removed first and the destination index is taken afterwards. Example: for
        /// P,Q,R,S and MoveBefore(S,Q), S at 3 is removed leaving P,Q,R; Q is at 1, giving P,S,Q,R.
        /// </summary>
        public bool MoveBefore(IxveVo.vdLayout sourceObj, IxveVo.vdLayout destObj)
        {
            IxreNia.cvdLayout vdSource = (IxreNia.cvdLayout)sourceObj;
            IxreNia.cvdLayout vdDest = (IxreNia.cvdLayout)destObj;
            int sourceIndex = GetItemIndex(sourceObj);
            this.Wrapper.RemoveAt(sourceIndex);
            int destIndex = GetItemIndex(destObj);
            this.Wrapper.InsertAt(destIndex, vdSource.Wrapper);
            return true;
        }

        /// <summary>
        /// Finds the layout's raw position, counting deleted layouts, by comparing each wrapped
        /// layout with the argument's Wrapper using ==. Returns -1 when there is no match.
        /// </summary>
        private int GetItemIndex(IxveVo.vdLayout item)
        {
            cvdLayout vdItem = (cvdLayout)item;
            int i = 0;
            foreach (var wrapItem in this.Wrapper)
            {
                if ((MiviTro.Professional.vdPrimaries.vdLayout)wrapItem == vdItem.Wrapper)
                    return i;
                i++;
            }
            return -1;
        }
        /// <summary>
        /// Like MoveBefore, but inserts at the destination index plus one. Example: for P,Q,R,S and
        /// MoveAfter(P,R), P at 0 is removed leaving Q,R,S; R is at 1, and inserting at 2 gives
        /// Q,R,P,S.
        /// </summary>
        public bool MoveAfter(IxveVo.vdLayout sourceObj, IxveVo.vdLayout destObj)
        {
            IxreNia.cvdLayout vdSource = (IxreNia.cvdLayout)sourceObj;
            IxreNia.cvdLayout vdDest = (IxreNia.cvdLayout)destObj;
            int sourceIndex = GetItemIndex(sourceObj);
            this.Wrapper.RemoveAt(sourceIndex);
            int destIndex = GetItemIndex(destObj);
            this.Wrapper.InsertAt(destIndex + 1, vdSource.Wrapper);
            return true;
        }
        #endregion

        #region IEnumerable Members

        /// <summary>
        /// Copies wrappers into an array whose length comes from Count, leaving out deleted layouts
        /// when hiding is on, and enumerates that fixed snapshot.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int cnt = 0;
            Array items = Array.CreateInstance(typeof(object), Count);

            foreach (MiviTro.Professional.vdPrimaries.vdLayout item in Wrapper)
            {
                if (IgnoreDeleted && item.Deleted)
                    continue;
                object Item = new cvdLayout(item);
                items.SetValue(Item, cnt);
                cnt++;
            }
            return items.GetEnumerator();
        }

        #endregion
    }
}

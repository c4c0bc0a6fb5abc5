/*
 * Exposes a layer collection to COM clients by wrapping a MiviTro vdLayers collection kept in
 * mObj, and handing out a new cvdLayer around each layer it returns. A shared flag, read through
 * IgnoreDeleted, decides whether layers marked Deleted are hidden. When the flag is set, the
 * cursor properties step over deleted layers, and the indexer, Count and the enumerator count only
 * live ones. The cursor properties move the wrapped collection's ListPosition, so Start or Last
 * sets the point that Next and Previous then walk from. MoveBefore and MoveAfter work on raw
 * positions that still include deleted layers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace IxreNia
{
    /// <summary>
    /// COM-visible class with no generated class interface; clients reach it through
    /// IxveVo.vdLayers, its default interface, or through IEnumerable.
    /// </summary>
    [GuidAttribute("958E8BA9-9913-4104-AC34-B58C794FA75F")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdLayers))]
    public class cvdLayers : cvdObject, IxveVo.vdLayers, System.Collections.IEnumerable
    {
        /// <summary>
        /// Casts mObj back to the wrapped collection on each access; every member below goes
        /// through this property.
        /// </summary>
        internal MiviTro.Professional.vdCollections.vdLayers Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLayers)mObj; }
        }

        internal cvdLayers(MiviTro.Professional.vdCollections.vdLayers wrapObj) { mObj = wrapObj; }
        /// <summary>
        /// Reads cvdDocument.mIgnoreDeleted on every access, so toggling that flag changes what
        /// Count, the indexer, the cursor and the enumerator return from the next call on.
        /// </summary>
        private bool IgnoreDeleted { get => cvdDocument.mIgnoreDeleted; }
        #region vdLayers Members

        public IxveVo.vdLayer Start
        {
            get
            {
                // Moves the cursor to the first layer. If that layer is deleted and hiding is on,
                // the loop keeps calling Next until it reaches a live layer or null. Example: with
                // A (deleted) and B, the result is B and the cursor is left on B.
                object layer = Wrapper.ListPosition.Start();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayer lay =
                        (layer as MiviTro.Professional.vdPrimaries.vdLayer);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayer);
                    }
                    layer = lay;
                }

                // Null here means the collection is empty, or every layer reached was deleted; no
                // wrapper is built then.
                if (layer == null) return null;
                // Each read creates a new cvdLayer, so two reads of the same layer give distinct
                // wrapper objects.
                return new IxreNia.cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
            }
        }
        public IxveVo.vdLayer Last
        {
            get
            {
                // Mirrors Start from the other end, stepping backwards with Previous past deleted
                // layers.
                object layer = Wrapper.ListPosition.Last();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayer lay =
                        (layer as MiviTro.Professional.vdPrimaries.vdLayer);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayer);
                    }
                    layer = lay;
                }

                if (layer == null) return null;
                return new IxreNia.cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
            }
        }
        public IxveVo.vdLayer Next
        {
            get
            {
                // Advances from the current cursor position. Deleted layers that are skipped are
                // consumed, so the cursor ends on the layer that is returned.
                object layer = Wrapper.ListPosition.Next();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayer lay =
                        (layer as MiviTro.Professional.vdPrimaries.vdLayer);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayer);
                    }
                    layer = lay;
                }

                if (layer == null) return null;
                return new IxreNia.cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
            }
        }
        public IxveVo.vdLayer Previous
        {
            get
            {
                // Steps backwards from the current cursor position, skipping deleted layers in the
                // same way.
                object layer = Wrapper.ListPosition.Previous();
                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdLayer lay =
                        (layer as MiviTro.Professional.vdPrimaries.vdLayer);

                    while (lay != null && lay.Deleted)
                    {
                        lay = (Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayer);
                    }
                    layer = lay;
                }

                if (layer == null) return null;
                return new IxreNia.cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
            }
        }
        public bool SetPosition(IxveVo.vdLayer entity)
        {
            // The argument must be a cvdLayer; any other implementation of the interface fails the
            // cast with InvalidCastException. The result is whatever the wrapped cursor reports
            // for placing itself on that layer.
            return this.Wrapper.ListPosition.SetPosition(((IxreNia.cvdLayer)entity).Wrapper);
        }
        public IxveVo.vdLayer this[int Index]
        {
            get
            {
                // With hiding on, Index counts only live layers: for A, B (deleted), C, index 1
                // returns C. If no live layer has that position, control falls through to the raw
                // indexer below, which counts deleted layers too.
                if (IgnoreDeleted)
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayer item in Wrapper)
                    {
                        if (item.Deleted)
                            continue;
                        if (i == Index)
                            return new IxreNia.cvdLayer(item);
                        i++;
                    }
                }
                return new IxreNia.cvdLayer(Wrapper[Index]);
            }
        }
        public int Count
        {
            get
            {
                // With hiding on, live layers are counted by a full scan, so each read costs time
                // in proportion to the collection size.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayer item in Wrapper)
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
        public IxveVo.vdLayer Add(string Name)
        {
            return new IxreNia.cvdLayer(this.Wrapper.Add(Name));
        }
        public IxveVo.vdLayer FindName(string Name)
        {
            MiviTro.Professional.vdPrimaries.vdLayer lay = this.Wrapper.FindName(Name);
            if (lay == null)
                return null;
            return new IxreNia.cvdLayer(lay);
        }
        /// <summary>
        /// Always returns true; the wrapped AddItem result is not passed back.
        /// </summary>
        public bool AddItem(IxveVo.vdLayer Object)
        {
            this.Wrapper.AddItem(((IxreNia.cvdLayer)Object).Wrapper);
            return true;
        }
        public bool RemoveItem(IxveVo.vdLayer Object)
        {
            IxreNia.cvdLayer vd = (IxreNia.cvdLayer)Object;
            return this.Wrapper.RemoveItem(vd.Wrapper);
        }
        /// <summary>
        /// ToBack arrives as a short for COM; only the value 1 means true, and every other value
        /// means false.
        /// </summary>
        public void ChangeOrder(IxveVo.vdLayer Object, short ToBack)
        {
            IxreNia.cvdLayer vd = (IxreNia.cvdLayer)Object;
            this.Wrapper.ChangeOrder(vd.Wrapper, ToBack == 1);
        }
        /// <summary>
        /// Returns the raw position of the layer, deleted layers included, by comparing each
        /// wrapped layer with the argument's Wrapper using ==. Returns -1 if nothing matches. Raw
        /// positions are what RemoveAt and InsertAt use.
        /// </summary>
        private int GetItemIndex(IxveVo.vdLayer item)
        {
            cvdLayer vdItem = (cvdLayer)item;
            int i = 0;
            foreach (var wrapItem in this.Wrapper)
            {
                if ((MiviTro.Professional.vdPrimaries.vdLayer)wrapItem == vdItem.Wrapper)
                    return i;
                i++;
            }
            return -1;
        }
        /// <summary>
        /// The destination index is looked up after the source is removed, so it reflects the
        /// shortened list. Example: for A,B,C,D and MoveBefore(D,B), D at 3 is removed leaving
        /// A,B,C; B is at 1, and inserting there gives A,D,B,C.
        /// </summary>
        public bool MoveBefore(IxveVo.vdLayer sourceObj, IxveVo.vdLayer destObj)
        {
            IxreNia.cvdLayer vdSource = (IxreNia.cvdLayer)sourceObj;
            IxreNia.cvdLayer vdDest = (IxreNia.cvdLayer)destObj;
            int sourceIndex = GetItemIndex(sourceObj);
            this.Wrapper.RemoveAt(sourceIndex);
            int destIndex = GetItemIndex(destObj);
            this.Wrapper.InsertAt(destIndex, vdSource.Wrapper);
            return true;
        }
        /// <summary>
        /// Inserts one position past the destination, which is found after the removal. Example:
        /// for A,B,C,D and MoveAfter(A,C), A at 0 is removed leaving B,C,D; C is at 1, and
        /// inserting at 2 gives B,C,A,D.
        /// </summary>
        public bool MoveAfter(IxveVo.vdLayer sourceObj, IxveVo.vdLayer destObj)
        {
            IxreNia.cvdLayer vdSource = (IxreNia.cvdLayer)sourceObj;
            IxreNia.cvdLayer vdDest = (IxreNia.cvdLayer)destObj;
            int sourceIndex = GetItemIndex(sourceObj);
            this.Wrapper.RemoveAt(sourceIndex);
            int destIndex = GetItemIndex(destObj);
            this.Wrapper.InsertAt(destIndex + 1, vdSource.Wrapper);
            return true;
        }
        #endregion

        #region IEnumerable Members

        /// <summary>
        /// Builds a snapshot array sized by Count and fills it with new wrappers, skipping deleted
        /// layers when hiding is on. Changes made to the collection later do not affect an
        /// enumerator already handed out. Example: 5 layers with 2 deleted give an array of 3.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int cnt = 0;
            Array items = Array.CreateInstance(typeof(object), Count);

            foreach (MiviTro.Professional.vdPrimaries.vdLayer item in Wrapper)
            {
                if (IgnoreDeleted && item.Deleted)
                    continue;
                object Item = new cvdLayer(item);
                items.SetValue(Item, cnt);
                cnt++;
            }
            return items.GetEnumerator();
        }

        #endregion
    }
}

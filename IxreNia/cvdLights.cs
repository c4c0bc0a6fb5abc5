/*
 * Presents a light collection to COM clients over a MiviTro vdLights collection stored in mObj,
 * creating a new cvdLight for every light handed out. When the shared IgnoreDeleted flag is set,
 * the indexer, Count and the enumerator treat lights marked Deleted as absent. There is no cursor
 * here; access is by index, name, the Default light or enumeration.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace IxreNia
{
    [GuidAttribute("D2B47BB5-DF3D-42f1-9BDF-71373DCA396A")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdLights))]
    public class cvdLights : cvdObject, IxveVo.vdLights, System.Collections.IEnumerable
    {
        /// <summary>
        /// Casts mObj back to the wrapped vdLights each time it is read.
        /// </summary>
        internal MiviTro.Professional.vdCollections.vdLights Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLights)mObj; }
        }

        internal cvdLights(MiviTro.Professional.vdCollections.vdLights wrapObj) { mObj = wrapObj; }
        /// <summary>
        /// Mirrors the shared document flag on every read, so the filtering follows its current
        /// value.
        /// </summary>
        private bool IgnoreDeleted { get => cvdDocument.mIgnoreDeleted; }
        public IxveVo.vdLight this[int Index]
        {
            get
            {
                // With hiding on, Index counts live lights only; an Index with no matching live
                // light falls through to the raw indexer.
                if (IgnoreDeleted)
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdFigures.vdLight item in Wrapper)
                    {
                        if (item.Deleted)
                            continue;
                        if (i == Index)
                            return new IxreNia.cvdLight(item);
                        i++;
                    }
                }
                return new IxreNia.cvdLight(Wrapper[Index]);
            }
        }
        public int Count
        {
            get
            {
                // With hiding on, this scans every light and counts the live ones.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdFigures.vdLight item in Wrapper)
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
        public IxveVo.vdLight Add(string Name)
        {
            return new IxreNia.cvdLight(this.Wrapper.Add(Name));
        }
        public IxveVo.vdLight FindName(string Name)
        {
            MiviTro.Professional.vdFigures.vdLight lt = this.Wrapper.FindName(Name);
            if (lt == null)
                return null;
            return new IxreNia.cvdLight(lt);
        }
        public bool AddItem(IxveVo.vdLight Object)
        {
            // Returns true regardless of what the wrapped AddItem does; the argument must be a
            // cvdLight or the cast throws.
            this.Wrapper.AddItem(((IxreNia.cvdLight)Object).Wrapper);
            return true;
        }
        /// <summary>
        /// Only ToBack equal to 1 becomes true.
        /// </summary>
        public void ChangeOrder(IxveVo.vdLight Object, short ToBack)
        {
            IxreNia.cvdLight lt = (IxreNia.cvdLight)Object;
            this.Wrapper.ChangeOrder(lt.Wrapper, ToBack == 1);
        }
        /// <summary>
        /// Wraps whatever the wrapped collection reports as its default light, in a new cvdLight on
        /// each read.
        /// </summary>
        public IxveVo.vdLight Default
        {
            get
            {
                return new IxreNia.cvdLight(this.Wrapper.Default);
            }
        }

        /// <summary>
        /// Takes a plain object: anything that is not an IxveVo.vdLight returns false without
        /// touching the collection. Otherwise the result of the wrapped removal is returned.
        /// </summary>
        public bool RemoveItem(Object Item)
        {
            if (!(Item is IxveVo.vdLight))
                return false;
            return this.Wrapper.RemoveItem(((IxreNia.cvdLight)Item).Wrapper);
        }

        /// <summary>
        /// Snapshot enumeration: an array sized by Count is filled with new wrappers, leaving out
        /// deleted lights when hiding is on.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int cnt = 0;
            Array items = Array.CreateInstance(typeof(object), Count);

            foreach (MiviTro.Professional.vdFigures.vdLight item in Wrapper)
            {
                if (IgnoreDeleted && item.Deleted)
                    continue;
                object Item = new cvdLight(item);
                items.SetValue(Item, cnt);
                cnt++;
            }
            return items.GetEnumerator();
        }
    }
}

/*
 * Keeps an ordered set of IVDHandle items, with mList holding the order and mdictionary answering
 * membership, so each handle appears once. Every add path checks Contains first, and RemoveItem
 * takes the handle out of both structures. Serialization writes the handles that are not marked
 * deleted, and deserialization re-adds them through AddItem, which drops duplicates.
 */
using System;
using System.Collections;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
namespace MiviTro.Professional.vdCollections

{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Runtime.InteropServices;
    
    [Guid("4D08B021-C1F5-408a-950A-1D23F28FDAF9"), ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdHandleList))]
    public sealed class vdHandleList : vdBaseObject, IEnumerable, IvdHandleList
    {
        public const string classname = "vdHandleList";
        
        /// <summary>
        /// The key is the handle and the value is the index recorded when the handle was added or
        /// inserted; membership checks use only the keys.
        /// </summary>
        private Dictionary<IVDHandle, int> mdictionary = new Dictionary<IVDHandle, int>();
        private vdArray<IVDHandle> mList = new vdArray<IVDHandle>();

        public vdHandleList()
        {
        }
        
        public override void Dispose()
        {
            base.Dispose();
            if (Owner!=null)
                return;
            this.RemoveAll();
        }
        
        public override string ToString()
        {
            return (this.Count.ToString() + " Items");
        }
        
        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }
        
        public IVDHandle this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }
        
        public bool Contains(IVDHandle item)
        {
            // Returns false at once for an empty list or a null item, before the dictionary is
            // queried.
            if (this.Count == 0)
            {
                return false;
            }
            if (item == null)
            {
                return false;
            }
            return this.mdictionary.ContainsKey(item);
        }
        
        /// <summary>
        /// The value recorded is Count before the add, which is the index the handle takes in
        /// mList: adding to a list of 3 stores 3. A handle already present stays where it is and
        /// true is still returned; only null gives false.
        /// </summary>
        private bool InternalAddItem(IVDHandle value)
        {
            if (value == null)
            {
                return false;
            }
            if (!this.Contains(value))
            {
                this.mdictionary.Add(value, this.Count);
                this.mList.AddItem(value);
            }
            return true;
        }
        
        public void AddItem(IVDHandle value)
        {
            this.InternalAddItem(value);
        }
        
        public void AddSelection(vdSelection set)
        {
            // Each handle in the selection goes through AddItem, so handles already in the list,
            // or null ones, are skipped and the order of first appearance is kept.
            foreach (IVDHandle handle in set)
            {
                this.AddItem(handle);
            }
        }
        
        public void RemoveAll()
        {
            this.mList.RemoveAll();
            this.mdictionary.Clear();
        }
        
        public bool RemoveItem(IVDHandle Object)
        {
            // A handle that is not present returns false; otherwise it is removed from both the
            // list and the dictionary.
            if (!this.Contains(Object))
            {
                return false;
            }
            this.mList.RemoveItem(Object);
            this.mdictionary.Remove(Object);
            return true;
        }
        
        public IVDHandle RemoveAt(int Index)
        {
            // The index is checked against 0 to Count minus one before the handle is read. Removal
            // then goes by value through RemoveItem, and the removed handle is returned.
            if (!this.mList.IsValidRemoveIndex(Index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            IVDHandle item = this[Index];
            this.RemoveItem(item);
            return item;
        }
        
        public void InsertAt(int Index, IVDHandle Object)
        {
            // Index may range from 0 to Count inclusive; a handle already present is ignored
            // without error.
            if (!this.mList.IsValidInsertIndex(Index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            if (this.Contains(Object)==false)
            {
                this.mList.InsertAt(Index, Object);
                this.mdictionary.Add(Object, Index);
            }
        }
        
        public void ChangeOrder(IVDHandle Object, bool ToBack)
        {
            // The handle is removed and then reinserted, at index 0 when ToBack is true and at the
            // end otherwise. With [A,B,C], ChangeOrder(C, true) first gives [A,B] and then
            // [C,A,B].
            if (this.Contains(Object))
            {
                this.RemoveItem(Object);
                if (ToBack)
                    this.InsertAt(0, Object);
                else
                    this.InsertAt(this.Count, Object);
            }
        }
        
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Handles that implement IvdDeleted and are deleted are skipped, and all others are
            // written. The counting pass runs first so that "_Count" matches the number of "_Item"
            // entries.
            Int32 tot = 0;
            foreach (IVDHandle j in this)
            {
                IvdDeleted prim = (j as IvdDeleted);
                if (prim == null || prim.Deleted == false)
                    tot++;
            }
            serializer.Serialize(tot, "_Count");
            foreach (IVDHandle j in this)
            {
                IvdDeleted deleted = (j as IvdDeleted);
                if (deleted == null || deleted.Deleted == false)
                    serializer.Serialize(j, "_Item");
            }
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            // An "_Item" value that is not an IVDHandle is ignored, but the field is still
            // reported as handled; other fields go to mList.
            if (fieldname == "_Item")
            {
                if (value is IVDHandle)
                {
                    this.AddItem(value as IVDHandle);
                }
                return true;
            }
            return this.mList.DeSerialize(deserializer, fieldname, value);
        }
    }
}

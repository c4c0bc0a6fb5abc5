using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Design;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using vdPrimary = MiviTro.Professional.vdObjects.vdPrimary;
using vdDocument = MiviTro.Professional.vdObjects.vdDocument;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>Represent a collection of <see cref="vdPrimary"/> objects.</summary>
    [System.ComponentModel.TypeConverter]
    [System.ComponentModel.Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor))]
    [GlobalizedCategory("Collections")] [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IvdPrimariesList))]
    [System.Runtime.InteropServices.GuidAttribute("7878F29D-B467-44A1-9A36-BD120329BF1C")]
    public sealed class vdPrimariesList : BaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdPrimariesList, IvdCollectionMove
    {
        [System.ComponentModel.Browsable(false)]
        public Type ItemType
        {
            get
            {
                return typeof(vdPrimary);
            }
        }
        /// <summary>
        /// Two passes are made, one to size the array exactly and one to fill it, so the result
        /// holds only items whose Deleted flag is false, in list order.
        /// </summary>
        public System.Array GetNotDeletedItems()
        {
            int notdeletedCount = 0;
            foreach (vdPrimary item in this)
            {
                if (!item.Deleted) notdeletedCount++;
            }

            Array tempArray = Array.CreateInstance(typeof(vdPrimary), notdeletedCount);

            notdeletedCount = 0;
            foreach (vdPrimary item in this)
            {
                if (!item.Deleted)
                {
                    tempArray.SetValue(item, notdeletedCount++);
                }
            }
            return tempArray;
        }
        /// <summary>
        /// Maps item Id to item and is used for membership tests. Every add and remove must update
        /// both this map and mList, or FindItem will disagree with the list.
        /// </summary>
        Dictionary<int, object> mdictionary = new Dictionary<int, object>();
        vdArray<vdPrimary> mList = new vdArray<vdPrimary>();
        public vdPrimariesList()
        {
        }
        public IListPosition ListPosition
        {
            get
            {
                return (IListPosition)mList;
            }
        }
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        public vdPrimary this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }
        /// <summary>
        /// The count shown leaves out deleted items, so it can be lower than Count.
        /// </summary>
        public override string ToString()
        {
            int notdeletedCount = 0;
            foreach (vdPrimary item in this)
            {
                if (!item.Deleted) notdeletedCount++;
            }
            return notdeletedCount.ToString() + " Items";
        }
        /// <summary>Gets the number of elements actually contained in the vdArray.</summary>
        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }
        /// <summary>Returns true if the item exists in the collection.</summary>
        /// <param name="item"></param>
        public bool FindItem(vdPrimary item)
        {
            if (item == null)
            {
                return false;
            }
            // Membership is decided by Id, so two different objects with the same Id count as the
            // same item.
            return mdictionary.ContainsKey(item.Id);
        }
        /// <summary>
        /// Returns false for null, and for a duplicate when checkExist is set, after reporting the
        /// duplicate. Without the check, a duplicate Id would make the dictionary Add throw.
        /// </summary>
        private bool InternalAddItem(vdPrimary value, bool checkExist)
        {
            if (value == null)
            {
                return false;
            }
            if (checkExist)
            {
                if (this.FindItem(value))
                {
                    Professional.Exceptions.DublicateItemInCollection.Execute(value, null);
                    return false;
                }
                
            }
            mdictionary.Add(value.Id, value);
            return mList.AddItem(value);
        }
        /// <summary>Adds an vdPrimary at the end of the vdArray.</summary>
        /// <param name="Object">The vdPrimary to be added at the end of the vdArray.</param>
        public void AddItem(vdPrimary value)
        {
            // The result is discarded, so callers cannot tell whether the item was added.
            InternalAddItem(value, true);
        }
        /// <summary>Removes all items from the collection.</summary>
        public void RemoveAll()
        {
            if (mList == null)
            {
                return;
            }
            mdictionary.Clear();
            this.mList.RemoveAll();
        }
        /// <summary>Removes the first occurrence of a specific vdPrimary.</summary>
        /// <param name="Object">The vdPrimary to remove.</param>
        public bool RemoveItem(vdPrimary Object)
        {
            // Returns false for null, or for an item whose Id is not present.
            if (!FindItem(Object))
                return false;
            mdictionary.Remove(Object.Id);
            return mList.RemoveItem(Object);
        }

        /// <summary>
        /// Removes the element at the specified index of the vdArray.
        /// </summary>
        /// <param name="Index">The zero-based index of the element to remove.</param>
        public void RemoveAt(int Index)
        {
            if (!mList.IsValidRemoveIndex(Index))
            {
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            // The item is fetched before removal so its Id can be taken out of the dictionary.
            vdPrimary item = this[Index];
            mdictionary.Remove(item.Id);
            mList.RemoveAt(Index);
        }


        /// <summary>Inserts an element into the vdArray at the specified index</summary>
        /// <param name="Index"></param>
        /// <param name="Object"></param>
        public void InsertAt(int Index, vdPrimary Object)
        {
            if (!this.mList.IsValidInsertIndex(Index))
            {
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            // An item that is already present is ignored without any error, unlike AddItem, which
            // reports duplicates.
            if (FindItem(Object)) return;

            // A null Object gets past FindItem, and its Id is then read here.
            mdictionary.Add(Object.Id, Object);
            this.mList.InsertAt(Index, Object);
        }

        /// <summary>
        /// The item is taken out and then reinserted at the target index, which counts positions
        /// after the removal. The dictionary is keyed by Id, not by position, so it needs no
        /// change.
        /// </summary>
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (mList.IsValidIndex(from) && mList.IsValidIndex(to))
            {
                var item = this[from];
                mList.RemoveAt(from);
                mList.InsertAt(to, item);
                return true;
            }
            return false;

        }
        /// <summary>
        /// Change the order of the items in the collection.
        /// </summary>
        /// <param name="Object">Object which is to be changed order in the porimary collection.</param>
        /// <param name="ToBack">Send To back order if true else bring to front order.</param>
        public void ChangeOrder(vdPrimary Object, bool ToBack)
        {
            // Records the target position for the history before the move: 0 for send to back,
            // Count - 1 for bring to front.
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : this.Count - 1, this);
            mList.ChangeOrder(Object, ToBack);
        }

        /// <summary>Performs linear index search for all items and makes a dictionary </summary> 
        public void MakeIndexDictionary()
        {
            mList.MakeIndexDictionary();
        }

        /// <summary>Clears MakeIndexDictionary. </summary> 
        public void ClearIndexDictionary()
        {
            mList.ClearIndexDictionary();
        }
        /// <summary>
        /// Interchange the order of the item in the collection. 
        /// </summary>
        /// <param name="Object1">Item to change from position to another.</param>
        /// <param name="Object2">Item to change from position to another.</param>
        /// <returns>If item successfull changed returns true else false.</returns>
        public bool swap(vdPrimary Object1, vdPrimary Object2)
        {
            return mList.Swap(Object1, Object2);
        }

        /// <summary>
        /// Each object overload casts with as, so a value of another type becomes null and takes
        /// the null path of the typed method.
        /// </summary>
        public bool RemoveItem(object item)
        {
            return RemoveItem(item as vdPrimary);
        }

        public void AddItem(object value)
        {
            this.AddItem(value as vdPrimary);
        }

        public bool FindItem(object item)
        {
            return FindItem(item as vdPrimary);
        }

        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        public int GetObjectRealPosition(object item)
        {
            return mList.GetObjectRealPosition(item as vdPrimary);
        }

        public void InsertAt(int index, object item)
        {
            InsertAt(index, item as vdPrimary);
        }

    }
}

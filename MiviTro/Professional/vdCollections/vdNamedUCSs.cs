using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// Represents a collection of named UCSs. 
    /// </summary>

    [TypeConverter(typeof(vdOwnerCollection.vdObjectArrayConverter))]
    [Editor(typeof(vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [GlobalizedCategory("Collections")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdNamedUCSs))]
    [Guid("73A65FED-725A-465f-9C32-73A4B4D26809")]
    public class vdNamedUCSs : vdBaseObject,IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, MiviTro.Generics.IItemTypeCollection, IvdNamedUCSs
    {
        public const string classname = "vdNamedUCSs";
        private vdArray<MiviTro.Professional.vdPrimaries.vdNamedUCS> mList = new vdArray<MiviTro.Professional.vdPrimaries.vdNamedUCS>();
        /// <summary>
        /// Only ids are indexed here, so FindName scans the list linearly.
        /// </summary>
        private Dictionary<int, object> mdictionary = new Dictionary<int, object>();

        /// <summary>
        /// Represents a collection of vdNamedUCS Objects.
        /// </summary>
        public vdNamedUCSs()
        {
        }

        #region Members
        /// <summary>
        /// Adds an vdNamedUCS object to the collection.
        /// </summary>
        /// <param name="value"></param>
        public void AddItem(MiviTro.Professional.vdPrimaries.vdNamedUCS value)
        {
            if (value == null) return;
            if (this.FindItem(value)) return;
            // Names are unique ignoring case, because FindName compares case-insensitively.
            if (this.FindName(value.Name) != null) return;
            if (Document != null && this.IsDocumentRegister)
                if (!Document.RaiseOnAddItem(value)) return;
            mdictionary.Add(value.Id, value);
            mList.AddItem(value);
            value.InternalSetOwner(this);
            value.SetDocument(Document, !IsDocumentRegister);
            if (Document != null)
                value.AddHistoryEx("Deleted", true);
            if (Document != null && this.IsDocumentRegister)
                Document.RaiseOnAfterAddItem(value);
        }
        /// <summary>
        /// Adds an object to the aggregate collection.
        /// </summary>
        /// <param name="item"></param>
        public void Add(object item)
        {
            AddItem(item as MiviTro.Professional.vdPrimaries.vdNamedUCS);
        }
        /// <summary>
        /// Adds an vdNamedUCS object in this collection with name Name.
        /// </summary>
        /// <param name="Name"></param>
        /// <returns></returns>
        public MiviTro.Professional.vdPrimaries.vdNamedUCS Add(string Name)
        {
            MiviTro.Professional.vdPrimaries.vdNamedUCS val = this.FindName(Name);
            if (val != null) return val;
            val = new MiviTro.Professional.vdPrimaries.vdNamedUCS(Name);
            this.AddItem(val);
            return val;
        }
        /// <summary>
        /// Returns an vdNamedUCS object with nName Name.
        /// </summary>
        /// <param name="name"></param>
        /// <returns></returns>
        public MiviTro.Professional.vdPrimaries.vdNamedUCS FindName(string name)
        {
            // A case-insensitive match, so "World" and "WORLD" count as the same name.
            foreach (MiviTro.Professional.vdPrimaries.vdNamedUCS item in this)
                if (String.Compare(item.Name, name, true) == 0)
                    return item;
            return null;
        }
        /// <summary>
        /// Returns true if item exist in the collection.
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public bool FindItem(MiviTro.Professional.vdPrimaries.vdNamedUCS item)
        {
            if (item == null) return false;
            return mdictionary.ContainsKey(item.Id);
        }
        /// <summary>
        /// Removes all items from the collection.
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null) return;
            foreach (MiviTro.Professional.vdPrimaries.vdNamedUCS e in this)
                if (e.Owner == this)
                    e.InternalSetOwner(null);
            mdictionary.Clear();
            mList.RemoveAll();
        }
        /// <summary>
        /// Removes an vdNamedUCS object from the collection.
        /// </summary>
        /// <param name="Object"></param>
        /// <returns></returns>
        public bool RemoveItem(MiviTro.Professional.vdPrimaries.vdNamedUCS Object)
        {
            if (!this.FindItem(Object)) return false;
            mdictionary.Remove(Object.Id);
            bool ret = mList.RemoveItem(Object);
            if (ret) if (Object.Owner == this)
                    Object.InternalSetOwner(null);
            return ret;

        }
        /// <summary>
        /// Same scheme as the other collections: prefix, counter, "_", and a GUID that is shared by
        /// all tries.
        /// </summary>
        public string getUniqueTableName(string prefix)
        {
            string rand = Guid.NewGuid().ToString();
            int index = 0;
            string UTableName;
            do
            {
                index++;
                UTableName = prefix + index.ToString() + "_" + rand;
            } while (this.FindName(UTableName) != null);
            return UTableName;
        }
        /// <summary>
        /// Returns the items count and info for this object.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Counts only items that are not deleted, with no visibility filter.
            int cnt = 0;
            foreach (vdPrimary item in this)
            { if (!item.Deleted) cnt++; }

            return cnt.ToString() + " Items";
        }
        /// <summary>
        /// Set the owner of this object.
        /// Can be internal only called by the owner class.
        /// You should use it only if you extend mivitro.professional.
        /// </summary>
        /// <param name="owner"></param>
        public override void InternalSetOwner(MiviTro.Professional.vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject lowner = (owner == null) ? null : this;
            foreach (vdBaseObject prim in this) prim.InternalSetOwner(lowner);
        }
        /// <summary>
        /// Set the document for this object.(same as setting an owner)
        /// Can be internal only called by the owner class.
        /// You should use it only if you extend mivitro.professional.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="isDocumentUnregister"></param>
        /// <returns></returns>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdBaseObject prim in this) prim.SetDocument(document, isDocumentUnregister);
            return true;
        }
        /// <summary>
        /// Deserializes vdNamedUCSs(called by the framework).
        /// </summary>
        /// <param name="deserializer"></param>
        /// <param name="fieldname"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value)) return true;

            // Stream items go through AddItem, so entries that repeat an id or a name are dropped.
            if (fieldname == "_Item" && value != null)
                AddItem((MiviTro.Professional.vdPrimaries.vdNamedUCS)value);

            else return mList.DeSerialize(deserializer, fieldname, value);

            return true;
        }
        /// <summary>
        /// Serializes the vdNamedUCSs.
        /// </summary>
        /// <param name="serializer"></param>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            int count = 0;
            foreach (vdPrimary item in this)
            {
                if (item.Deleted) continue;
                count++;
            }
            serializer.Serialize(count, "_Count");

            foreach (vdPrimary item in this)
            {
                if (item.Deleted) continue;
                serializer.Serialize(item, "_Item");
            }
        }

        #endregion 

        #region Interfaces

        public System.Collections.IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        #endregion
        #region Properties
        /// <summary>
        /// Gets the number of vdNamedUCS objects contained in the vdNamedUCSs.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public Int32 Count 
        {
            get { return mList.Count; }
        }
        /// <summary>
        /// Gets the collections arraylist position object.
        /// </summary>
        public MiviTro.Generics.IListPosition ListPosition
        {
            get { return mList; }
        }
        /// <summary>
        /// Gets the vdNamedUCS object in the specified index.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdNamedUCS this[int index]
        {
            get { return mList[index]; }
        }
        /// <summary>
        /// Gets the last vdNamedUCS object of the collection.
        /// </summary>

        [System.ComponentModel.Browsable(false)]
        public MiviTro.Professional.vdPrimaries.vdNamedUCS Last
        {
            get
            {
                // Returns null for an empty collection instead of throwing.
                if (this.Count == 0)
                    return null;
                return this[this.Count - 1];
            }
        }
        /// <summary>
        /// Changes the draw order of the input object.
        /// </summary>
        /// <param name="Object"></param>
        /// <param name="ToBack"></param>
        public void ChangeOrder(MiviTro.Professional.vdPrimaries.vdNamedUCS Object, bool ToBack)
        {
            mList.ChangeOrder(Object, ToBack);
        }
        /// <summary>
        /// Swaps two objects in the collection.
        /// </summary>
        /// <param name="Object1"></param>
        /// <param name="Object2"></param>
        /// <returns></returns>
        public bool swap(MiviTro.Professional.vdPrimaries.vdNamedUCS Object1, MiviTro.Professional.vdPrimaries.vdNamedUCS Object2)
        {
            return (mList.Swap(Object1, Object2));
        }


        #endregion

        #region Interfaces Region

        //Implementation of MiviTro.Generics.IItemTypeCollection
        Type MiviTro.Generics.IItemTypeCollection.ItemType
        {
            get { return typeof(MiviTro.Professional.vdPrimaries.vdNamedUCS); }
        }
        //Implementation of IvdObjectCollection
        bool IvdObjectCollection.RemoveItem(object item) { return RemoveItem(item as MiviTro.Professional.vdPrimaries.vdNamedUCS); }
        bool IvdObjectCollection.FindItem(object item) { return FindItem(item as MiviTro.Professional.vdPrimaries.vdNamedUCS); }
        object IvdObjectCollection.Item(int Index) { return this[Index]; }
        int IvdObjectCollection.GetObjectRealPosition(object item) { return mList.GetObjectRealPosition(item as MiviTro.Professional.vdPrimaries.vdNamedUCS); }

        void IvdObjectCollection.InsertAt(int index, object item)
        {
            MiviTro.Professional.vdPrimaries.vdNamedUCS Object = item as MiviTro.Professional.vdPrimaries.vdNamedUCS;
            if (Object == null) return ;
            if (!mList.IsValidInsertIndex(index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            // This path checks only the id and allows a duplicate name. The item is owned by this
            // collection only while the collection has an owner.
            if (this.FindItem(Object)) return;
            if (Document != null && this.IsDocumentRegister)
                if (!Document.RaiseOnAddItem(item)) return;
            mdictionary.Add(Object.Id, Object);
            mList.InsertAt(index, Object);
            if (Owner != null) Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);
            if (Document != null && this.IsDocumentRegister)
                Document.RaiseOnAfterAddItem(item);
        }
        void IvdObjectCollection.RemoveAt(Int32 Index)
        {
            if (!mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            MiviTro.Professional.vdPrimaries.vdNamedUCS mz = this[Index];
            // The id index is updated before the item is detached and removed from the list.
            mdictionary.Remove(mz.Id);
            if (mz.Owner == this) mz.InternalSetOwner(null);
            mList.RemoveAt(Index);
        }
        void IvdObjectCollection.MakeIndexDictionary()
        {
            mList.MakeIndexDictionary();
        }
        void IvdObjectCollection.ClearIndexDictionary()
        {
            mList.ClearIndexDictionary();
        }

        void IvdObjectCollectionAddItem.AddItem(object value) { AddItem(value as MiviTro.Professional.vdPrimaries.vdNamedUCS); }

        #endregion

    }
}

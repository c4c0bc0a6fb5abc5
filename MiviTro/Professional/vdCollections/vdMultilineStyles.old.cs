using System;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// Represents a collection of multiline styles. 
    /// </summary>
 
    [TypeConverter(typeof(vdOwnerCollection.vdObjectArrayConverter))]
    [Editor(typeof(vdCollectionDialogEditor),typeof(System.Drawing.Design.UITypeEditor))]
    [GlobalizedCategory("Collections")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdMultilineStyles))]
    [Guid("3FDCF1B5-975A-4bff-AF4A-E2614D94AF4D")]
    public class vdMultilineStyles : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, MiviTro.Generics.IItemTypeCollection, IvdMultilineStyles
    {
        public const string classname = "vdMultilineStyles";
        /// <summary>
        /// Only the name index is rekeyed; the id index stays as it is. Add throws if newName is
        /// already in use.
        /// </summary>
        internal void DictRename(MiviTro.Professional.vdPrimaries.vdMultilineStyle obj, string oldname, string newName)
        {
            mdictionary.Remove(oldname);
            mdictionary.Add(newName, obj);
        }
        /// <summary>
        /// Both indexes must change together with mList, because FindName reads the name index and
        /// FindItem reads the id index.
        /// </summary>
        private void DictAdd(MiviTro.Professional.vdPrimaries.vdMultilineStyle obj)
        {
            mdictionary.Add(obj.Name, obj);
            mdictionaryid.Add(obj.Id, obj);
        }
        private void DictRemove(MiviTro.Professional.vdPrimaries.vdMultilineStyle obj)
        {
            mdictionary.Remove(obj.Name);
            mdictionaryid.Remove(obj.Id);
        }
        private void DictClear()
        {
            mdictionary.Clear();
            mdictionaryid.Clear();
        }
        private vdArray<MiviTro.Professional.vdPrimaries.vdMultilineStyle> mList = new vdArray<MiviTro.Professional.vdPrimaries.vdMultilineStyle>();
        /// <summary>
        /// Name lookups go through vdStringEqualityComparer, while the id index uses the default
        /// int equality.
        /// </summary>
        private System.Collections.Generic.Dictionary<string, object> mdictionary = new System.Collections.Generic.Dictionary<string, object>(new vdStringEqualityComparer());
        private System.Collections.Generic.Dictionary<int, object> mdictionaryid = new System.Collections.Generic.Dictionary<int, object>();
        /// <summary>
        /// Represents a collection of vdMultilineStyle Objects.
        /// </summary>
        public vdMultilineStyles()
        {
        }
        /// <summary>
        /// Disposes this secondary object.Releases vdMultilineStyle Objects if no one owns this collection.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // Items are released only when no owner holds this collection; an owned collection
            // leaves its items in place.
            if (Owner != null) return;
            RemoveAll();
        }

        #region Members
        /// <summary>
        /// Adds an vdMultilineStyle object to the collection.
        /// </summary>
        /// <param name="value"></param>
        public void AddItem(MiviTro.Professional.vdPrimaries.vdMultilineStyle value)
        {
            // A null value, an item already present, or a name already in use is skipped silently.
            // The document may also veto the add.
            if (value == null) return;
            if (this.FindItem(value)) return;
            if (this.FindName(value.Name) != null) return;
            if (Document != null && this.IsDocumentRegister)
                if (!Document.RaiseOnAddItem(value)) return;
            // The indexes are filled before the item gets its owner and document, so the item is
            // already findable while it is being set up.
            DictAdd(value);
            mList.AddItem(value);
            value.InternalSetOwner(this);
            value.SetDocument(Document, !IsDocumentRegister);
            // Records history against the "Deleted" property whenever a document exists, even when
            // it is unregistered.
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
            AddItem(item as MiviTro.Professional.vdPrimaries.vdMultilineStyle);
        }
        /// <summary>
        /// Adds an object (vdMultilineStyle) to aggregate collection.
        /// </summary>
        /// <param name="value"></param>
        public void AddItem(object value)
        {
            this.AddItem(value as MiviTro.Professional.vdPrimaries.vdMultilineStyle);
        }
        /// <summary>
        /// Adds an vdMultilineStyle object in this collection with name Name.
        /// </summary>
        /// <param name="Name"></param>
        /// <returns></returns>
        public MiviTro.Professional.vdPrimaries.vdMultilineStyle Add(string Name)
        {
            // Returns an existing style of that name unchanged and does not add a second one.
            MiviTro.Professional.vdPrimaries.vdMultilineStyle val = this.FindName(Name);
            if (val != null) return val;
            val = new MiviTro.Professional.vdPrimaries.vdMultilineStyle(Name);
            this.AddItem(val);
            return val;
        }
        /// <summary>
        /// Returns an vdMultilineStyle object with nName Name.
        /// </summary>
        /// <param name="Name"></param>
        /// <returns></returns>
        public MiviTro.Professional.vdPrimaries.vdMultilineStyle FindName(string Name)
        {
            // FindName throws on a null name, because Dictionary does not accept null keys.
            if(mdictionary.ContainsKey(Name))return mdictionary[Name] as MiviTro.Professional.vdPrimaries.vdMultilineStyle;
            return null;
        }
        /// <summary>
        /// Returns true if item exist in the collection.
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public bool FindItem(MiviTro.Professional.vdPrimaries.vdMultilineStyle item)
        {
            if (item == null) return false;
            return mdictionaryid.ContainsKey(item.Id);
        }
        /// <summary>
        /// Removes all items from the collection.
        /// </summary>
        public void RemoveAll()
        {
            // Only items still owned by this collection are detached. Items that have moved to
            // another owner are left untouched.
            if (mList == null) return;
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle e in this)
                if (e.Owner == this)
                    e.InternalSetOwner(null);
            DictClear();
            mList.RemoveAll();
        }
        /// <summary>
        /// Removes an vdMultilineStyle object from the collection.
        /// </summary>
        /// <param name="Object"></param>
        /// <returns></returns>
        public bool RemoveItem(MiviTro.Professional.vdPrimaries.vdMultilineStyle Object)
        {
            // Items are found by Id, so an object that was never added returns false without
            // touching the list.
            if (!this.FindItem(Object)) return false;
            DictRemove(Object);
            bool ret = mList.RemoveItem(Object);
            if(ret) if (Object.Owner == this)
                Object.InternalSetOwner(null);
            return ret;
        }
        /// <summary>
        /// Adds a counter and a fresh GUID to the prefix, for example "T1_&lt;guid&gt;". If that
        /// name is taken it tries "T2_&lt;guid&gt;", and so on.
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
        /// Adds a copy of the input object to this collection, or returns the existing object with the same name.
        /// </summary>
        /// <param name="obj">The source object.</param>
        /// <returns>The object in this collection.</returns>
        public MiviTro.Professional.vdPrimaries.vdMultilineStyle InsertCopyOf(MiviTro.Professional.vdPrimaries.vdMultilineStyle obj)
        {
            if (obj == null) return null;
            MiviTro.Professional.vdPrimaries.vdMultilineStyle newObj = this.FindName(obj.Name);
            // A same-named style already here is returned as it is, and its properties are not
            // copied over.
            if (newObj == obj) return newObj;
            if (newObj != null) return newObj;
            
            // Properties are copied only after the add, so Document is available to
            // MatchProperties.
            newObj = this.Add(obj.Name);
            newObj.MatchProperties(obj, Document);
            return newObj;
        }
        /// <summary>
        /// Returns the items count and info for this object.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Deleted items and items hidden from forms are not counted.
            int cnt = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle item in this)
            {if (item.VisibleOnForms && !item.Deleted)cnt++;}
            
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
            // Items are always owned by this collection while it has an owner, and by nothing when
            // it is detached.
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
        internal override bool SetDocument(MiviTro.Professional.vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            int count = this.Count;
            for (int i = 0; i < count; i++)
                this[i].SetDocument(document, isDocumentUnregister);
            return true;
        }
        /// <summary>
        /// Returns an array with the not deleted and visible on forms.
        /// </summary>
        /// <returns></returns>
        public Array GetNotDeletedItemsAndVisibleOnForms()
        {
            // Two passes, one to size the array exactly and one to fill it in list order.
            Array List;
            int cnt = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle item in this)
                if (!item.Deleted && item.VisibleOnForms) cnt++;
            List = Array.CreateInstance(typeof(MiviTro.Professional.vdPrimaries.vdMultilineStyle), cnt);
            cnt = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle item in this)
                if (!item.Deleted && item.VisibleOnForms)
                {
                    List.SetValue(item, cnt);
                    cnt++;
                }
            return (List);
        }
        /// <summary>
        /// Returns an array with the not deleted.
        /// </summary>
        /// <returns></returns>
        public Array GetNotDeletedItems()
        {
            Array List;
            int cnt = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle item in this)
                if (!item.Deleted) cnt++;
            List = Array.CreateInstance(typeof(MiviTro.Professional.vdPrimaries.vdMultilineStyle), cnt);
            cnt = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle item in this)
                if (!item.Deleted)
                {
                    List.SetValue(item, cnt);
                    cnt++;
                }
            return (List);
        }

        #endregion

        #region Properties
        /// <summary>
        /// Gets the number of vdMultilineStyle objects contained in the vdMultilineStyles.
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
        /// Gets the vdMultilineStyle object in the specified index.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdMultilineStyle this[int index]
        {
            get { return mList[index]; }
        }
        /// <summary>
        /// Changes the draw order of the input object.
        /// </summary>
        /// <param name="Object"></param>
        /// <param name="ToBack"></param>
        public void ChangeOrder(MiviTro.Professional.vdPrimaries.vdMultilineStyle Object, bool ToBack)
        {
            mList.ChangeOrder(Object, ToBack);
        }
        /// <summary>
        /// Swaps two objects in the collection.
        /// </summary>
        /// <param name="Object1"></param>
        /// <param name="Object2"></param>
        /// <returns></returns>
        public bool swap(MiviTro.Professional.vdPrimaries.vdMultilineStyle Object1, MiviTro.Professional.vdPrimaries.vdMultilineStyle Object2)
        {
            return (mList.Swap(Object1, Object2));
        }

        public MiviTro.Professional.vdPrimaries.vdMultilineStyle Standard
        {
            get
            {
                // The Standard getter can create and add a style, or undelete one, so reading it
                // is not free of side effects.
                EnsureDefault(ref this.mStandard);
                return mStandard;
            }
        }
        private MiviTro.Professional.vdPrimaries.vdMultilineStyle mStandard = null;

        /// <summary>
        /// Compares against the cached field only, so this returns false until Standard or
        /// EnsureDefaults has run.
        /// </summary>
        public bool IsDefault(vdPrimary obj)
        {
            if (object.ReferenceEquals(obj, this.mStandard))
                return true;

            return false;
        }


        private void EnsureDefault(ref MiviTro.Professional.vdPrimaries.vdMultilineStyle item)
        {
            // A cached default still owned here is kept and only undeleted.
            if (item != null && item.Owner == this)
            {
                if (item.Deleted) item.Deleted = false;
                return;
            }

            if (item == null || !this.FindItem(item))
            {
                MiviTro.Professional.vdPrimaries.vdMultilineStyle ltype = null;
                // A style already named "Standard" is adopted before a new one is built.
                ltype = this.FindName("Standard");
                if (ltype != null)
                {
                    item = ltype;
                }
                else
                {
                    item = new MiviTro.Professional.vdPrimaries.vdMultilineStyle();
                    // The new style takes the document unregistered, so building it raises no
                    // document events before AddItem.
                    item.SetUnRegisterDocument(this.Document);
                    item.setDocumentDefaults();
                    item.Name = "Standard";
                    MiviTro.Professional.vdPrimaries.vdMultilineStyleElement lel = new MiviTro.Professional.vdPrimaries.vdMultilineStyleElement();
                    // The default style has two elements, at offsets +0.5 and -0.5.
                    lel.Offset = +0.5;
                    item.Elements.Add(lel);
                    lel = new MiviTro.Professional.vdPrimaries.vdMultilineStyleElement();
                    lel.Offset = -0.5;
                    item.Elements.Add(lel);
                    this.AddItem(item);
                }
            }

            // Whatever item ends up as the default is always left not deleted.
            if (item.Deleted) item.Deleted = false;
        }
        public void EnsureDefaults()
        {
            this.EnsureDefault(ref this.mStandard);
        }
        public void InitDefaults(vdDocument document)
        {
            // The document must be set before the default is ensured, so that the created style
            // picks it up.
            this.SetDocument(document, false);
            this.EnsureDefaults();
        }

        #endregion
        /// <summary>
        /// Serializes the vdMultilineStyles.
        /// </summary>
        /// <param name="serializer"></param>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            int count = 0;
            // The count written must match the number of "_Item" entries, so both loops skip
            // deleted items in the same way.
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
        /// <summary>
        /// Deserializes vdMultilineStyles(called by the framework).
        /// </summary>
        /// <param name="deserializer"></param>
        /// <param name="fieldname"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))return true;
            
            // Items added here go through AddItem, so duplicate ids or names in the stream are
            // dropped. Other fields go to the list.
            if (fieldname == "_Item" && value != null)
                AddItem((MiviTro.Professional.vdPrimaries.vdMultilineStyle)value);
            
            else return mList.DeSerialize(deserializer, fieldname, value);
            
            return true;
        }
        #region Interfaces Region

        //Implementation of System.Collections.IEnumerable
        public System.Collections.IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        internal void Disconect()
        {
            // Every item is updated before ownership is cleared and the collection is disposed.
            foreach (MiviTro.Professional.vdPrimaries.vdMultilineStyle item in this)
                item.Update();
            this.InternalSetOwner(null);
            this.Dispose();
        }

        //Implementation of MiviTro.Generics.IItemTypeCollection
        Type MiviTro.Generics.IItemTypeCollection.ItemType
        {
            get { return typeof(MiviTro.Professional.vdPrimaries.vdMultilineStyle); }
        }
        //Implementation of IvdObjectCollection
        bool IvdObjectCollection.RemoveItem(object item) { return RemoveItem(item as MiviTro.Professional.vdPrimaries.vdMultilineStyle); }
        bool IvdObjectCollection.FindItem(object item) { return FindItem(item as MiviTro.Professional.vdPrimaries.vdMultilineStyle); }
        object IvdObjectCollection.Item(int Index) { return this[Index]; }
        int IvdObjectCollection.GetObjectRealPosition(object item) { return mList.GetObjectRealPosition(item as MiviTro.Professional.vdPrimaries.vdMultilineStyle); }

        void IvdObjectCollection.InsertAt(int index, object item)
        {
            MiviTro.Professional.vdPrimaries.vdMultilineStyle Object = item as MiviTro.Professional.vdPrimaries.vdMultilineStyle;
            if (Object == null) return;
            // Valid insert positions are 0 to Count inclusive. The check runs before the duplicate
            // check, so a bad index throws even for an item already present.
            if (!mList.IsValidInsertIndex(index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            // Like AddItem, this path rejects a duplicate name, but it sets the owner
            // only while the collection itself has one.
            if (this.FindItem(Object)) return;
            if (this.FindName(Object.Name) != null) return;
            if (Document != null && this.IsDocumentRegister)
                if (!Document.RaiseOnAddItem(item)) return;
            DictAdd(Object);
            mList.InsertAt(index, Object);
            if (Owner != null) Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);
            if (Document != null && this.IsDocumentRegister)
                Document.RaiseOnAfterAddItem(item);
        }
        void IvdObjectCollection.RemoveAt(Int32 Index)
        {
            // The index is checked first, and both indexes are updated before the list entry is
            // removed.
            if (!mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            MiviTro.Professional.vdPrimaries.vdMultilineStyle mz = this[Index];
            DictRemove(mz);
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

        #endregion

    }
}

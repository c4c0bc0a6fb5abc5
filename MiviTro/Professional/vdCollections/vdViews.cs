using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;

using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Actions;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The miviTro <b>vdViews</b> types, represent a collection of <see cref="MiviTro.Professional.vdPrimaries.vdView">vdViews.</see>.<br></br>
    /// </summary>
    /// <remarks>
    /// vdViews is a [COM <b>VISIBLE</b>] collection 
    /// and supports <see cref="MiviTro.Professional.Interfaces.IvdViews">IvdViews </see> COM interface. 
    /// <p>You can create, customize, or move <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> objects to a different location in the 
    /// vdViews collection
    /// </p>
    /// </remarks>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdViews))]
    [Guid("B4CB93C8-2272-4053-B96A-0344B938FC7A")]
    [GlobalizedCategory("Collections")]
    [TypeConverter]
    [Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    public class vdViews : vdBaseObject, IEnumerable, IItemTypeCollection, IvdObjectCollection, IvdObjectCollectionAddItem, IvdViews
    {
        public const string classname = "vdViews";
        /// <summary>
        /// Holds the ordered views; mdictionary mirrors it by Id so membership checks do not scan
        /// the list. Every add and remove must update both.
        /// </summary>
        private vdArray<vdView> mList = new vdArray<vdView>();
        private System.Collections.Generic.Dictionary<int, object> mdictionary =
       new System.Collections.Generic.Dictionary<int, object>();

        /// <summary>Constructs a new MiviTro.Professional.vdViews.</summary>
        public vdViews()
        {}

        #region vdCollection  Members

        /// <summary>
        /// Adds a new <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> to the collection.
        /// </summary>
        /// <param name="value">A <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> to be added to the <see cref="MiviTro.Professional.vdCollections.vdViews">collection.</see></param>
        public void AddItem(vdView value)
        {
            if (value == null)
                return;
            if (FindItem(value))
                return;
            // Names are unique per collection, compared case-insensitively by FindName, so adding
            // a second view whose name differs only in case does nothing.
            if (FindName(value.Name) != null)
                return;
            // The document may veto the add; when it refuses, nothing has been changed yet, so the
            // dictionary and list stay in step.
            if (Document != null && this.IsDocumentRegister==true )
            {
                if (!Document.RaiseOnAddItem(value))
                    return;
            }
            // The id dictionary is filled before the list so FindItem sees the view;
            // Dictionary.Add throws on a duplicate Id, which FindItem above rules out.
            mdictionary.Add(value.Id, value);
            this.mList.AddItem(value);
            value.InternalSetOwner(this);
            // The document is set after ownership; the second argument is true when the collection
            // itself is not registered with the document.
            value.SetDocument(this.Document,!IsDocumentRegister);
            //only the first time.
            if (Document != null) value.AddHistoryEx("Deleted", true);
            // The after-add notification fires only once the view is fully linked into the list,
            // the owner and the document.
            if (Document != null && this.IsDocumentRegister == true)
            {
                Document.RaiseOnAfterAddItem(value);
            }
            return ;
        }
        /// <summary>
        /// Adds a new <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> to the collection.
        /// </summary>
        /// <param name="item">A <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> to be added to the <see cref="MiviTro.Professional.vdCollections.vdViews">collection.</see></param>
        public void Add(object item)
        {
            // A non-view argument becomes null and AddItem then ignores it silently.
            AddItem(item as vdView);
        }
        /// <summary>
        /// Adds a new <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> to the collection.
        /// </summary>
        /// <param name="Name">The name of the <c>vdView</c> object to be added to the collection.</param>
        public vdView Add(string Name)
        {
            // Returns the existing view for a duplicate name instead of creating a second one, so
            // callers always get a view with that name.
            vdView rview = FindName(Name);
            if (rview != null) return rview;
            rview = new vdView(Name);
            AddItem(rview);
            return rview;
        }
        /// <summary>
        /// Find the first <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> object by name in the collection.
        /// </summary>
        /// <param name="name">The name of the <c>vdView</c> object to be found.</param> 
        public vdView FindName(string name)
        {
            // Linear, case-insensitive scan in list order; the first match wins and a null name
            // matches only a view whose Name is also null.
            foreach (vdView obj in this)
            {
                if (string.Compare(obj.Name, name, true) == 0) return obj;
            }
            return null;
        }
        /// <summary>
        /// Determines if a <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> is in this collection.
        /// </summary>
        /// <param name="item">A <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see>.</param>
        /// <returns>Returns true if the specified vdView is in this collection;
        /// otherwise, <b>false</b>.</returns>
        public bool FindItem(vdView item)
        {

            // Membership is by Id alone, so two distinct view objects sharing an Id count as the
            // same item.
            if (item == null) return false;
            return this.mdictionary.ContainsKey(item.Id);

        }
        /// <summary>
        /// Removes all objects from this collection.
        /// </summary>  
        public void RemoveAll()
        {
            if (this.mList == null )
                return;
            // Only views still owned by this collection lose their owner; views owned elsewhere
            // keep it.
            foreach (vdView obj in this)
            {
                if (obj.Owner == this)
                {
                    obj.InternalSetOwner(null);
                }
            }
            this.mdictionary.Clear();
            this.mList.RemoveAll();
        }
        /// <summary>
        /// Removes the specified <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see>  from this collection.
        /// </summary>
        /// <param name="Object">The object to remove.</param>
        /// <returns>Returns true if the specified vdView  component is removed; otherwise, <b>false</b>.
        /// </returns>
        public bool RemoveItem(vdView Object)
        {
            // A null argument or one not in the collection returns false before anything is
            // touched.
            if (!FindItem(Object))
                return false;
            this.mdictionary.Remove(Object.Id);
            bool result = this.mList.RemoveItem(Object);
            if (result && Object.Owner == this)
            {
                Object.InternalSetOwner(null);
            }
            return result;
        }
        /// <summary>Returns a unique tablename default the prefix is name.</summary>
        public string getUniqueTableName(string prefix)
        {
            // The counter makes the name unique against this collection and the guid makes it
            // unlikely to clash elsewhere; for prefix "View" the first try is "View1_" followed by
            // the guid.
            string guid = System.Guid.NewGuid().ToString();
            int i = 0;
            string result;
            do
            {
                i++;
                result = prefix + i.ToString() + "_" + guid;
            } while (FindName(result) != null);
            return result;
        }

        /// <summary>
        /// Returns a <see cref="System.String">String</see> that represent the Summary of the collection.
        /// </summary>
        /// <returns>The Summary of the collection.</returns>
        public override string ToString()
        {
            int count = 0;
            foreach (vdView view in this)
            {
                // The summary counts only views shown on forms and not deleted, so it can differ
                // from Count.
                if (view.VisibleOnForms && !view.Deleted) count++;
            }
            return count.ToString() + " Items";
        }
        #endregion
        /// <summary>Used Internaly to set the selected collection as an owner.</summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Items are owned by the collection itself, not by the collection's owner; clearing
            // the collection's owner clears theirs too.
            vdBaseObject powner = owner == null ? null : this;
            foreach (vdBaseObject obj in this)
            {
                obj.InternalSetOwner(powner);
            }
        }


        /// <summary>
        /// Resert the document/> enviroment of the collection.
        /// </summary>
        /// <param name="document"><see cref="vdDocument"/> to be set for this collection.</param>
        /// <param name="isDocumentUnregister">When true the document enviroment  of the specific and all dependant object is resseted</param>
        /// <returns></returns>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // The collection and every view share the same document and registration state.
            base.SetDocument(document, isDocumentUnregister);
            foreach (object item in this)
            {
                ((vdView)item).SetDocument(document, isDocumentUnregister);
            }
            return true;
        }


        /// <summary>
        /// DeSerialization function of the vdViews.
        /// </summary>
        /// <param name="deserializer">The <see cref="MiviTro.Serialize.DeSerializer"> DeSerializer</see> object which points to the serialized file</param>
        /// <param name="fieldname">The current filed which we need to deserialize</param>
        /// <param name="value">The data that corresponds to this field</param>
        /// <returns>True if the value hase been deserializated otherwise false</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Each saved "_Item" is added through AddItem, so duplicates, name clashes and
            // document vetoes apply on load as well.
            if (fieldname == "_Item" && value != null)
            {
                this.AddItem((vdView)value);
            }
            else
                return this.mList.DeSerialize(deserializer, fieldname, value);
            return true;
        }

        /// <summary>
        /// Serialization function of the vdViews.
        /// </summary>
        /// <param name="serializer">The <see cref="MiviTro.Serialize.Serializer"> Serializer</see> object which points to the file that will be serialized</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // The count is written first and includes only non-deleted views so it matches the
            // number of "_Item" entries that follow.
            int nonDeletedCount = 0;
            foreach (object item in this)
            {
                if (!((vdPrimary)item).Deleted)
                    nonDeletedCount++;
            }
            serializer.Serialize(nonDeletedCount, "_Count");
            foreach (vdPrimary _object in this)
            {
                if (!_object.Deleted)
                    serializer.Serialize(_object, "_Item");
            }
        }


        #region IvdViews Members
        [Browsable(false)]
        public int Count
        {
            get { return this.mList.Count; }
        }
        public IListPosition ListPosition
        {
            get { return this.mList; }
        }

        /// <summary>
        /// Gets the <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> from this collection at the specified index.
        /// </summary>
        public vdView this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }

        /// <summary>
        /// Gets the last <see cref="vdPrimaries.vdView">vdView</see> in the collection.
        /// </summary>
        [Browsable(false)]
        public vdView Last
        {
            get
            {
                if (Count == 0) return null;
                // Last is null on an empty collection rather than throwing.
                return this[Count - 1];
            }
        }
        /// <summary>
        /// Move the object to the back/front of the collection.
        /// </summary>
        /// <param name="Object">The object to move.</param>
        /// <param name="ToBack">True if the object need to bee at the begining of the collection otherwise false</param>
        public void ChangeOrder(vdView Object, bool ToBack)
        {
            // Reordering changes only the list; the Id dictionary holds no position, so it needs
            // no update.
            this.mList.ChangeOrder(Object, ToBack);
        }

        /// <summary>
        /// Swap the <see cref="vdPrimaries.vdView">vdView</see> objects at te collection.
        /// </summary>
        /// <param name="Object1">The <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see> with which to swap.</param>
        /// <param name="Object2">The <see cref="MiviTro.Professional.vdPrimaries.vdView">vdView</see>  with which to swap.</param>
        /// <returns>Returns true if the swap operation is successfull; otherwise, <b>false</b>.</returns>
        public bool swap(vdView Object1, vdView Object2)
        {
            return this.mList.Swap(Object1, Object2);
        }
        /// <summary>
        /// Returns an enumerator that can iterate through the objects.
        /// </summary>  
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }

        /// <summary>
        /// Returns the type of vdView
        /// </summary>
        [Browsable(false)]
        public System.Type ItemType
        {
            get
            {
                return typeof(vdView);
            }
        }
        /// <summary>
        /// Returns an array with the objects that are not deleted.
        /// </summary>
        /// <returns>the array with the objects that are not deleted</returns>
        public System.Array GetNotDeletedItems()
        {
            int count = 0; System.Array warray;
            foreach (vdView view in this)
            {
                if (!view.Deleted) count++;
            }
            // Two passes: the first sizes the array exactly, the second fills it in list order.
            warray = System.Array.CreateInstance(typeof(vdView), count);
            count = 0;
            foreach (vdView layer in this)
            {
                if (!layer.Deleted)
                {
                    warray.SetValue(layer, count);
                    count++;
                }
            }
            return warray;
        }
        #endregion

        #region vdCollection  Members
        public void AddItem(object value)
        {
            this.Add(value);
        }
        bool IvdObjectCollection.RemoveItem(object item)
        {
            return RemoveItem(item as vdView);
        }
        bool IvdObjectCollection.FindItem(object item)
        {
            return this.FindItem(item as vdView);
        }
        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }
        void IvdObjectCollection.InsertAt(int Index, object item)
        {
            vdView Object = item as vdView;
            if (Object == null)
                return;
            // Insert accepts indexes 0 through Count, where Count appends.
            if (!this.mList.IsValidInsertIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            // Unlike AddItem, insertion does not check for a duplicate name.
            if (FindItem(Object))
                return;
            if (this.Document != null && IsDocumentRegister == true)
            {
                if (!this.Document.RaiseOnAddItem(item))
                    return;
            }
            mdictionary.Add(Object.Id, Object);
            this.mList.InsertAt(Index, Object);
            // Ownership is set only when the collection itself has an owner, whereas AddItem
            // always sets it.
            if ((Owner as object) != null)
            {
                Object.InternalSetOwner(this);
            }
            Object.SetDocument(this.Document,!IsDocumentRegister);
            if (this.Document != null && IsDocumentRegister == true)
            {
                this.Document.RaiseOnAfterAddItem(item);
            }
        }
        void IvdObjectCollection.RemoveAt(int Index)
        {
            // Remove accepts indexes 0 through Count - 1.
            if (!this.mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            vdView obj = this[Index];

            // The Id entry is removed before the list entry so both stay consistent if the owner
            // change below throws.
            this.mdictionary.Remove(obj.Id);

            if (obj.Owner == this)
            {
                obj.InternalSetOwner(null);
            }
            this.mList.RemoveAt(Index);
        }
        void IvdObjectCollection.MakeIndexDictionary()
        {
            this.mList.MakeIndexDictionary();
        }
        void IvdObjectCollection.ClearIndexDictionary()
        {
            this.mList.ClearIndexDictionary();
        }
        int IvdObjectCollection.GetObjectRealPosition(object item)
        {
            return this.mList.GetObjectRealPosition(item as vdView);
        }
        #endregion

    }

}

/*
 * Keeps an ordered collection of vdGroup objects, using a list for order and position and two
 * dictionaries keyed by name and by Id for lookup. AddItem and InsertAt update both dictionaries
 * and the list together, set the group's owner and document, and raise the document's add events
 * when the collection is registered with a document. RemoveAll, RemoveItem and RemoveAt clear the
 * dictionaries along with the list, so all three stay in step. Owner and document changes on the
 * collection are passed down to every group, and serialization writes only groups that are not
 * deleted.
 */
using System;
using System.Collections;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdCollections
{

    using System.Collections.Generic;
    using System.Runtime.InteropServices;
    
    
    [
    Guid("F4210B01-E2DD-4f68-A621-422832762841"),
    ComVisible(true),ClassInterface(ClassInterfaceType.None),ComDefaultInterface(typeof(IvdGroups)),
    System.ComponentModel.TypeConverter(),
    System.ComponentModel.Editor(typeof(vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor)),
    GlobalizedCategory("Collections")
    ]
    public class vdGroups:vdBaseObject,IEnumerable,IvdObjectCollection,IvdObjectCollectionAddItem,IItemTypeCollection,IvdGroups
    {
        public const string classname = "vdGroups";
        private bool mIgnoreGroups;

        /// <summary>
        /// Re-keys only the name dictionary when a group is renamed; the Id map is left as is. The
        /// old key is removed first, and Dictionary.Add throws if newName is already in use.
        /// </summary>
        internal void DictRename(vdGroup obj, string oldname, string newName)
        {
            this.mdictionary.Remove(oldname);
            this.mdictionary.Add(newName,obj);
        }
        /// <summary>
        /// Registers the group under both its Name and its Id. Dictionary.Add throws on a duplicate
        /// key, so callers check FindItem, and AddItem also checks FindName, before calling this.
        /// </summary>
        private void DictAdd(vdGroup obj)
        {
            this.mdictionary.Add(obj.Name, obj);
            this.mdictionaryid.Add(obj.Id, obj);
        }
        private void DictRemove(vdGroup obj)
        {
            this.mdictionary.Remove(obj.Name);
            this.mdictionaryid.Remove(obj.Id);
        }
        private void DictClear()
        {
            this.mdictionary.Clear();
            this.mdictionaryid.Clear();
        }
        /// <summary>
        /// mList holds the order, and mdictionary and mdictionaryid are kept holding the same
        /// groups as mList.
        /// </summary>
        private vdArray<vdGroup> mList = new vdArray<vdGroup>();
        //string comparer ignore case-sensitive
        private Dictionary<string, object> mdictionary = new Dictionary<string, object>(new vdStringEqualityComparer());
        /// <summary>
        /// Id-keyed map that lets FindItem answer with a dictionary lookup instead of a list scan.
        /// </summary>
        private Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();
        public vdGroups()
        {
        }

        /// <summary>
        /// After base disposal, the groups are emptied and detached only when this collection has
        /// no owner; an owned collection keeps its contents.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (Owner != null)
                return;
            this.RemoveAll();
        }

        [System.ComponentModel.Browsable(false)]
        public int Count
        {
            get
            {
                return mList.Count;
            }
        }

        /// <summary>
        /// Returns the backing list itself, so position operations act on the same list that the
        /// dictionaries track.
        /// </summary>
        public IListPosition ListPosition
        {
            get
            {
                return mList;
            }
        } 
        [ScriptSerialize(false)]
        public bool IgnoreGroups
        {
            get
            {
                return mIgnoreGroups; 
            }
            set
            {
                mIgnoreGroups = value; 
            }
        }
        public vdGroup this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }

        /// <summary>
        /// Null, a group already present by Id, and a group whose name is already taken are all
        /// ignored without error, which keeps names unique within the collection.
        /// </summary>
        public void AddItem(vdGroup value)
        {
            if (value == null)
                return;
            if (FindItem(value))
                return;
            if (this.FindName(value.Name) != null)
                return; 

            // When registered with a document, the document can veto the add through
            // RaiseOnAddItem before any state changes.
            if (Document != null && IsDocumentRegister )
            {
                if (!Document.RaiseOnAddItem(value))
                    return;
            }
            DictAdd(value);
            this.mList.AddItem(value);
            value.InternalSetOwner(this);
            value.SetDocument(Document,!IsDocumentRegister);

            #region undo history
            // With a document attached, an undo history entry is recorded for the group's Deleted
            // state.
            if (this.Document != null)
            {
                value.AddHistoryEx("Deleted", true);
            }
            #endregion
            
            // The after-add event is raised only once the group is in the dictionaries and the
            // list and has its owner and document.
            if (Document != null && IsDocumentRegister)
            {
                Document.RaiseOnAfterAddItem(value);
            }
        }

        public void Add(object item)
        {
            this.AddItem(item as vdGroup); 
        }

        /// <summary>
        /// Returns the existing group when the name is already used, so calling Add("A") twice
        /// gives the same object and one entry.
        /// </summary>
        public vdGroup Add(string Name)
        {
            vdGroup ret = this.FindName(Name);
            if (ret != null) return ret;
            ret = new vdGroup(Name);
            AddItem(ret);
            return ret;
        }

        /// <summary>
        /// The lookup uses the collection's string comparer; an unknown name gives null.
        /// </summary>
        public vdGroup FindName(string Name)
        {
            if (mdictionary.ContainsKey(Name))
                return mdictionary[Name] as vdGroup;
            else
                return null;
        }

        public bool FindItem(vdGroup item)
        {
            if (item == null)
                return false;
            if (mdictionaryid.ContainsKey(item.Id))
                return true;
            else
                return false;
        }

        /// <summary>
        /// Reads the figure's own BelongsTo list rather than this collection. Returns null when the
        /// figure belongs to no group; otherwise returns a new array of its non-deleted groups,
        /// which is empty if all of them are deleted.
        /// </summary>
        public vdArray<vdGroup> FindFigure(vdFigure fig)
        {
            if (fig.BelongsTo == null || fig.BelongsTo.Count == 0)
                return null;
            vdArray<vdGroup> ret = new vdArray<vdGroup>();
            foreach (vdGroup group in fig.BelongsTo)
            {
                if (!group.Deleted)
                    ret.AddItem(group);
            }
            return ret;
        }

        /// <summary>
        /// Only groups owned by this collection are emptied and detached; groups owned elsewhere
        /// are left intact. Both dictionaries and the list are then cleared together.
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null) return;
            foreach (vdGroup group in this)
            {
                if (group.Owner == this)
                {
                    group.RemoveAll();
                    group.InternalSetOwner(null);
                }
            }
            DictClear();
            this.mList.RemoveAll();
        }

        /// <summary>
        /// A group not found by Id returns false without touching the list. The owner is cleared
        /// only when the list removal succeeds and this collection still owns the group.
        /// </summary>
        public bool RemoveItem(vdGroup Object)
        {
            if (FindItem(Object) == false)
                return false;
            DictRemove(Object);
            bool ret=this.mList.RemoveItem(Object);
            if (ret && Object.Owner == this)
                Object.InternalSetOwner(null);
            return ret;
        }
        /// <summary>
        /// Returns a string that doesn't exists in the list 
        /// </summary>
        public string getUniqueTableName(string prefix)
        {
            // One GUID is made per call, and only the counter changes between tries: with prefix
            // "G" the candidates are "G1_<guid>", then "G2_<guid>", and so on until FindName finds
            // no match.
            string newguitableid = System.Guid.NewGuid().ToString();
            int i = 0;
            string retstr;
            do
            {
                i++;
                retstr  = prefix + i.ToString() + "_" + newguitableid;
            }
            while (this.FindName(retstr) != null);
            return retstr;
        }
        public override string ToString()
        {
            // Counts only groups that are visible on forms and not deleted, so the text can differ
            // from Count.
            Int32 tot = 0;
            foreach (vdGroup prim in this)
            {
                if (prim.VisibleOnForms && !prim.Deleted)
                        tot++;
            }
            return tot.ToString() + " Items";
        }

        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Children take this collection as their owner when it gets an owner, and are detached
            // when it loses one.
            vdBaseObject newOwner = (owner == null) ? null : this;
            foreach (vdGroup ent in this)
                ent.InternalSetOwner(newOwner);
        }
        internal override  bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
 	        // Passes the document and its registration flag to every group, so the groups share
 	        // the collection's document state.
 	        base.SetDocument(document, isDocumentUnregister);
            foreach (vdGroup ent in this)
                ent.SetDocument(document,isDocumentUnregister);
            return true;
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // A first pass counts the non-deleted groups so that "_Count" is written before the
            // items and matches the number of "_Item" entries that follow.
            Int32 tot = 0;
            foreach (vdGroup j in this)
            {
                if (j.Deleted==false)
                    tot++;
            }
            serializer.Serialize(tot, "_Count");
            foreach (vdGroup j in this)
            {
            if (j.Deleted==false)
                serializer.Serialize(j,"_Item");
            }
            serializer.Serialize(this.mIgnoreGroups, "IgnoreGroups");
        }

        /// <summary>
        /// ChangeOrder and swap change only the order of mList; the dictionaries need no change
        /// because the set of groups stays the same.
        /// </summary>
        public void ChangeOrder(vdGroup Object, Boolean ToBack)
        {
            this.mList.ChangeOrder(Object, ToBack);
        }
        public Boolean swap(vdGroup Object1, vdGroup Object2)
        {
            return this.mList.Swap(Object1, Object2);
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Each "_Item" goes through AddItem, so duplicate Ids or names in the stream are
            // dropped and the document add events apply. A null item is skipped but still reported
            // as handled, and fields not recognised here are passed to mList.
            if (fieldname == "_Item" && value!=null)
                this.AddItem((vdGroup)value);
            else if (fieldname == "IgnoreGroups")
                this.mIgnoreGroups= (bool)value;
            else
                return this.mList.DeSerialize(deserializer, fieldname, value);
            return true;
        }

        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }

        public Box BoundingBox()
        {
            // Undo recording is disabled and modify events are frozen while the figures' bounding
            // boxes are read, and both are restored afterwards, so the Push and Pop calls must
            // stay paired.
            if (Document != null)
            {
                Document.UndoHistory.PushEnable(false);
                Document.FreezeModifyEvents.Push(true);
            }
            // The result is the union of every figure's box across all groups; with no groups it
            // is the Box as constructed.
            Box box = new Box();
            foreach (vdGroup group in this)
            {
                foreach (vdFigure fig in group)
                {
                    box.AddBox(fig.BoundingBox);
                }
            }
            if (Document != null)
            {
                Document.UndoHistory.PopEnable();
                Document.FreezeModifyEvents.Pop();
            }
            return box;
        }

        internal void Disconect()
        {
            // Updates each group and then clears this collection's owner; because Owner is then
            // null, Dispose goes on to RemoveAll and empties the collection.
            foreach (vdGroup group in this)
                group.Update();
            this.InternalSetOwner(null);
            Dispose();

        }

        [System.ComponentModel.Browsable(false)]
        public Type ItemType
        {
            get
            {
                return typeof(vdGroup);
            }
        }

        /// <summary>
        /// The explicit interface members cast with "as", so an item that is not a vdGroup becomes
        /// null: AddItem ignores it, FindItem reports it absent, and RemoveItem returns false.
        /// </summary>
        void IvdObjectCollectionAddItem.AddItem(object value)
        {
            this.AddItem(value as vdGroup);
        }

        bool IvdObjectCollection.RemoveItem(object item)
        {
            return this.RemoveItem(item as vdGroup);
        }

        bool IvdObjectCollection.FindItem(object item)
        {
            return this.FindItem(item as vdGroup);
        }

        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        int IvdObjectCollection.GetObjectRealPosition(object item)
        {
            return mList.GetObjectRealPosition(item as vdGroup);
        }

        void IvdObjectCollection.InsertAt(int index, object item)
        {
            var group = item as vdGroup;
            if (group == null) return;
            // Valid insert indexes run from 0 to Count inclusive. Only the Id is checked for
            // duplicates here, and the owner is set only when this collection itself has an owner.
            if (this.mList.IsValidInsertIndex(index) == false)
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            if (FindItem(group))
                return;
            if (Document != null && IsDocumentRegister)
            {
                if (!Document.RaiseOnAddItem(item))
                    return;
            }
            DictAdd(group);
            this.mList.InsertAt(index,group);
            if (Owner!=null)
                group.InternalSetOwner(this);
            group.SetDocument(Document, !IsDocumentRegister);
            if (Document != null && IsDocumentRegister)
            {
                Document.RaiseOnAfterAddItem(item);
            }
        }

        void IvdObjectCollection.RemoveAt(int Index)
        {
            // Valid indexes run from 0 to Count minus one; the group is taken out of both
            // dictionaries before it is removed from the list.
            if (this.mList.IsValidRemoveIndex(Index) == false)
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            vdGroup group = this[Index];
            DictRemove(group);
            if (group.Owner == this)
                group.InternalSetOwner(null);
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
    }
}

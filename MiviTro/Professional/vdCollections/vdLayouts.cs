/*
 * Holds vdLayout objects in an ordered vdArray with a dictionary keyed by Id for membership tests,
 * while names are matched by a case-insensitive scan of the list. AddItem restores a deleted
 * layout of the same name instead of adding a second one. Otherwise it passes the layout to
 * InternalAddItem for the duplicate check, document veto and indexing, then sets ownership,
 * document binding and history. Every removal path drops the Id entry, and the named removals
 * detach owned layouts and clear their action control. Owner and document changes pass down to
 * each layout, and serialization writes non-deleted layouts and re-adds them through AddItem on
 * load.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Generics;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;
using MiviTro.Professional.Exceptions;

namespace MiviTro.Professional.vdCollections
{
    [TypeConverter]
    [Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor))]
    [GlobalizedCategory("Collections")]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayouts))]
    [Guid("49617ECD-BE38-4B92-BCBB-DC0A2C2682C8")]
    public sealed class vdLayouts : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdLayouts, IvdCollectionMove
    {
        public const string classname = "vdLayouts";
        /// <summary>
        /// Id index for FindItem; every add, insert and remove path updates it together with mList.
        /// </summary>
        Dictionary<int, object> mdictionary = new Dictionary<int, object>();
        vdArray<vdLayout> mList = new vdArray<vdLayout>();

        [Browsable(false)]
        public System.Type ItemType => typeof(vdLayout);

        /// <summary>
        /// A fresh GUID always follows the counter, so prefix "Layout" gives "Layout1_" plus the
        /// GUID; the counter advances only if that exact name is already found.
        /// </summary>
        public string getUniqueTableName(string prefix)
        {
            string guid = Guid.NewGuid().ToString();

            int i = 0;
            string name = "";
            do
            {
                i++;
                name = prefix + i.ToString() + "_" + guid;

            } while (FindName(name) != null);
            return name;
        }

        /// <summary>
        /// Two passes: the first counts non-deleted layouts to size the array, the second fills it
        /// in list order. With three layouts where the middle one is deleted, the array has length
        /// 2 and holds the first and third.
        /// </summary>
        public System.Array GetNotDeletedItems()
        {
            int Count = 0;
            foreach (vdLayout lay in this)
                if (!lay.Deleted)
                    Count++;

            Array array = Array.CreateInstance(typeof(vdLayout), Count);
            Count = 0;
            foreach (vdLayout lay in this)
                if (!lay.Deleted)
                {
                    array.SetValue(lay, Count);
                    Count++;
                }
            return array;
        }

        /// <summary>
        /// Counts only layouts visible on forms and not deleted, so the number can be lower than
        /// Count.
        /// </summary>
        public override string ToString()
        {
            int count = 0;
            foreach (vdLayout layout in this)
            {
                if (layout.VisibleOnForms && !layout.Deleted) count++;
            }
            return count.ToString() + " Items";
        }

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdLayout layout in this)
            {
                layout.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }


        public vdLayouts()
        {
        }

        public bool FindItem(vdLayout item)
        {
            if (item == null) return false;
            return mdictionary.ContainsKey(item.Id);
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        public IListPosition ListPosition { get { return mList; } }
        public vdLayout this[int index]
        {
            get { return (mList[index]); }
        }

        [Browsable(false)]
        public vdLayout Last
        {
            get
            {
                // Returns null for an empty collection instead of indexing at -1.
                if (Count == 0) return null;
                return this[Count - 1];
            }
        }
        public int Count
        {
            get { return mList.Count; }
        }

        /// <summary>
        /// Children point at this collection while it has an owner and at null once it is detached.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject item = (owner == null ? null : this);
            foreach (vdBaseObject obj in this)
            {
                obj.InternalSetOwner(item);
            }
        }

        /// <summary>
        /// With checkExist true a layout whose Id is already indexed is reported through
        /// DublicateItemInCollection and rejected. Returns false on null, duplicate or a document
        /// veto; otherwise it indexes the Id and returns the list's result.
        /// </summary>
        bool InternalAddItem(vdLayout value, bool checkExist = true)
        {
            if (value == null) return false;

            if (checkExist && FindItem(value))
            {
                DublicateItemInCollection.Execute(value, Document);
                return false;
            }

            if (Document != null && IsDocumentRegister)
                if (!Document.RaiseOnAddItem(value)) return false;

            mdictionary.Add(value.Id, value);
            return mList.AddItem(value);
        }

        /// <summary>
        /// A layout whose name matches an existing one, ignoring case, is never added. If that
        /// existing layout is deleted it is restored, and the passed object stays without an owner.
        /// </summary>
        public void AddItem(vdLayout value)
        {
            if (value == null) return;

            vdLayout slyr = FindName(value.Name);
            if (slyr != null)
            {
                if (slyr.Deleted)
                    slyr.Deleted = false;
                return;
            }

            // Ownership, document binding, history and the after-add event follow only a
            // successful insert.
            if (!InternalAddItem(value)) return;

            value.InternalSetOwner(this);
            value.SetDocument(Document, !IsDocumentRegister);
            if (Document != null)
                value.AddHistoryEx("Deleted", true);
            if (Document != null && IsDocumentRegister)
                Document.RaiseOnAfterAddItem(value);
        }

        public void Add(object item)
        {
            AddItem(item as vdLayout);
        }

        /// <summary>
        /// Owned layouts are detached, have their handle value set to 0 and their action control
        /// cleared before the index and list are emptied.
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null) return;
            foreach (vdLayout figure in this)
            {
                if (figure.Owner == this)
                {
                    figure.InternalSetOwner(null);
                    figure.Handle.InternalSetValue(0);
                    figure.UpdateActionControl(null);
                }
            }
            mdictionary.Clear();
            mList.RemoveAll();
        }

        /// <summary>
        /// Returns false when the Id is not indexed; ownership and the action control are reset
        /// only after a successful list removal of a layout this collection owns.
        /// </summary>
        public bool RemoveItem(vdLayout Object)
        {
            if (!FindItem(Object)) return false;

            mdictionary.Remove(Object.Id);
            var ret = mList.RemoveItem(Object);
            if (ret && Object.Owner == this)
            {
                Object.InternalSetOwner(null);
                Object.UpdateActionControl(null);
            }
            return ret;
        }
        /// <summary>
        /// Throws ArgumentOutOfRangeException for an index outside the list. The layout is read
        /// before removal so its Id entry and owner can be cleared.
        /// </summary>
        public void RemoveAt(int Index)
        {
            if (!mList.IsValidRemoveIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");

            var obj = this[Index];
            mdictionary.Remove(obj.Id);
            if (obj.Owner == this)
            {
                obj.InternalSetOwner(null);
                obj.UpdateActionControl(null);
            }
            mList.RemoveAt(Index);
        }

        /// <summary>
        /// Both positions must be existing indexes. The layout is removed and then reinserted at
        /// to, so in [A,B,C] a move from 0 to 2 gives [B,C,A]; the Id index needs no change.
        /// </summary>
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to)) return false;
            var figure = this[from];
            mList.RemoveAt(from);
            mList.InsertAt(to, figure);
            return true;
        }

        /// <summary>
        /// Records the target position in history before the move: 0 when sending to the back,
        /// Count-1 otherwise.
        /// </summary>
        public void ChangeOrder(vdLayout Object, bool ToBack)
        {
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : Count - 1, this);
            mList.ChangeOrder(Object, ToBack);
        }
        public void MakeIndexDictionary()
        {
            mList.MakeIndexDictionary();
        }
        public void ClearIndexDictionary()
        {
            mList.ClearIndexDictionary();
        }

        public bool swap(vdLayout Object1, vdLayout Object2)
        {
            return mList.Swap(Object1, Object2);
        }

        /// <summary>
        /// Unlike AddItem this checks no names and raises no document events or history. It indexes
        /// the Id, inserts, and sets ownership only when this collection itself has an owner.
        /// </summary>
        public void InsertAt(int Index, vdLayout Object)
        {
            // Valid insert positions run from 0 up to Count inclusive, so inserting at Count
            // appends.
            if (!mList.IsValidInsertIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");

            if (FindItem(Object)) return;

            mdictionary.Add(Object.Id, Object);
            mList.InsertAt(Index, Object);
            if (Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);
        }

        public vdLayout Add(string Name)
        {
            vdLayout layout = FindName(Name);
            if (layout != null)
                return layout;

            layout = new vdLayout();
            layout.Name = Name;
            AddItem(layout);
            return layout;
        }

        /// <summary>
        /// Linear case-insensitive scan that also returns deleted layouts; the first match in list
        /// order wins.
        /// </summary>
        public vdLayout FindName(String Name)
        {
            foreach (vdLayout figure in this)
                if (string.Compare(figure.Name, Name, true) == 0)
                    return figure;
            return null;
        }

        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            int Count = 0;
            foreach (vdLayout obj in this)
                if (!obj.Deleted)
                    Count++;

            serializer.Serialize(Count, "_Count");
            foreach (vdLayout obj in this)
            {
                if (obj.Deleted) continue;
                serializer.Serialize(obj, "_Item");
            }
        }

        /// <summary>
        /// Base fields are handled first; an _Item goes through AddItem, so a name already present
        /// is merged instead of duplicated, and other fields go to the list.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if ("_Item" == fieldname && value != null)
            {
                AddItem((vdLayout)value);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }

        /// <summary>
        /// The cast uses as, so in RemoveItem, AddItem and FindItem an object of another type
        /// becomes null and is ignored or reported as absent.
        /// </summary>
        public bool RemoveItem(object item) => RemoveItem(item as vdLayout);
        public void AddItem(object value) => AddItem(value as vdLayout);
        public bool FindItem(object item) => FindItem(item as vdLayout);
        object IvdObjectCollection.Item(int Index) => this[Index];
        public int GetObjectRealPosition(object item) => mList.GetObjectRealPosition(item as vdLayout);
        public void InsertAt(int index, object item) => InsertAt(index, item as vdLayout);
        /// <summary>
        /// Clears the layouts only when no owner holds this collection.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (Owner != null) return;
            RemoveAll();
        }

        /// <summary>
        /// Clears the layouts explicitly, then detaches and disposes.
        /// </summary>
        internal void Disconect()
        {
            RemoveAll();
            InternalSetOwner(null);
            Dispose();
        }
        public void Sort(IComparer<vdLayout> comparer) => mList.Sort(comparer);
    }
}

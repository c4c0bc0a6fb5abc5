/*
 * Keeps an ordered set of vdLayersGroup objects. The groups sit in a vdArray that drives order,
 * indexing and enumeration, while two dictionaries index them by name and by Id. AddItem turns
 * away null, already present or same-named groups and lets a registered document veto the add. It
 * then indexes the group, takes ownership, binds the group to the document and records history.
 * Removal clears both index entries and releases ownership of groups this collection owns, owner
 * and document changes pass down to every group, and serialization writes non-deleted groups and
 * re-adds them through AddItem on load.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using System.ComponentModel;
using MiviTro.Render;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    [GlobalizedCategory("Collections")]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayersGroups))]
    [Guid("60E5D2DC-8071-4eae-8BE6-7F619B31D702")]
    public class vdLayersGroups : vdBaseObject, IEnumerable, IvdLayersGroups
    {
        public const string classname = "vdLayersGroups";
        /// <summary>
        /// Ordered storage behind Count, the indexer and enumeration; every add and remove path
        /// also updates both dictionaries so all three stay in step.
        /// </summary>
        vdArray<vdLayersGroup> mList = new vdArray<vdLayersGroup>();
        /// <summary>
        /// Name index used by FindName; keys compare through vdStringEqualityComparer, and
        /// DictRename moves an entry when a group is renamed.
        /// </summary>
        Dictionary<string, object> mdictionary = new Dictionary<string, object>(new vdStringEqualityComparer());
        /// <summary>
        /// Id index used by FindItem, so membership does not depend on the group's current name.
        /// </summary>
        Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();
        public vdLayersGroups()
        {
        }

        /// <summary>
        /// Base disposal runs first; the groups are cleared only when no owner holds this
        /// collection, so an attached collection keeps its items.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (Owner != null) return;
            RemoveAll();
        }

        /// <summary>
        /// Re-keys only the name index; list position and the Id entry are unchanged, and
        /// Dictionary.Add throws if newName is already a key.
        /// </summary>
        internal void DictRename(vdLayersGroup obj, string oldname, string newName)
        {
            mdictionary.Remove(oldname);
            mdictionary.Add(newName, obj);
        }

        /// <summary>
        /// Dictionary.Add throws on a duplicate key, which is why AddItem checks FindItem and
        /// FindName before calling this.
        /// </summary>
        void DictAdd(vdLayersGroup obj)
        {
            mdictionary.Add(obj.Name, obj);
            mdictionaryid.Add(obj.Id, obj);
        }

        void DictRemove(vdLayersGroup obj)
        {
            mdictionary.Remove(obj.Name);
            mdictionaryid.Remove(obj.Id);
        }

        void DictClear()
        {
            mdictionary.Clear();
            mdictionaryid.Clear();
        }

        /// <summary>
        /// Null, a group whose Id is already indexed, or a group whose name is taken are ignored
        /// without an exception.
        /// </summary>
        public void AddItem(vdLayersGroup value)
        {
            if (value == null) return;
            if (FindItem(value)) return;
            if (FindName(value.Name) != null) return;
            // A registered document can cancel here, before anything has been changed.
            if (Document != null && IsDocumentRegister)
                if (!Document.RaiseOnAddItem(value)) return;

            // Indexing and list insertion come before ownership and document binding, so the group
            // is already findable when those calls run.
            DictAdd(value);
            mList.AddItem(value);
            value.InternalSetOwner(this);
            value.SetDocument(Document, !IsDocumentRegister);
            if (Document != null)
                value.AddHistoryEx("Deleted", true);
            if (Document != null && IsDocumentRegister)
                Document.RaiseOnAfterAddItem(value);
        }

        public void Add(object item)
        {
            AddItem(item as vdLayersGroup);
        }

        /// <summary>
        /// An existing group with that name is returned as is, so repeated calls with one name
        /// yield the same instance.
        /// </summary>
        public vdLayersGroup Add(string Name)
        {
            vdLayersGroup layersGroup = FindName(Name);
            if (layersGroup != null)
                return layersGroup;

            layersGroup = new vdLayersGroup(Document, Name);
            AddItem(layersGroup);
            return layersGroup;
        }

        public vdLayersGroup FindName(String Name)
        {
            if (mdictionary.ContainsKey(Name))
                return mdictionary[Name] as vdLayersGroup;
            return null;
        }

        public bool FindItem(vdLayersGroup item)
        {
            if (item == null) return false;
            return mdictionaryid.ContainsKey(item.Id);
        }

        /// <summary>
        /// Owned groups have RemoveAll called on them and lose both owner links before the indexes
        /// and list are cleared; groups owned elsewhere are dropped from the list untouched.
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null) return;
            foreach (vdLayersGroup figure in this)
            {
                if (figure.Owner == this)
                {
                    figure.RemoveAll();
                    figure.InternalSetOwner(null);
                    figure.GroupOwner = null;
                }
            }
            DictClear();
            mList.RemoveAll();
        }

        /// <summary>
        /// Returns false when the Id is not indexed; otherwise both index entries go first, then
        /// the list entry, and ownership is released only if the list removal succeeded and this
        /// collection was the owner.
        /// </summary>
        public bool RemoveItem(vdLayersGroup Object)
        {
            if (!FindItem(Object)) return false;
            DictRemove(Object);
            var ret = mList.RemoveItem(Object);
            if (ret && Object.Owner == this)
            {
                Object.InternalSetOwner(null);
                Object.GroupOwner = null;
            }
            return ret;
        }
       
        /// <summary>
        /// Passes the layer to every group's RemoveItem in turn; what happens in a group that lacks
        /// it is up to vdLayersGroup.
        /// </summary>
        public void RemoveLayer(vdLayer layer)
        {
            foreach (vdLayersGroup group in this)
            {
                group.RemoveItem(layer);
            }
        }

        /// <summary>
        /// Loops on a counter until FindName finds no match. With an empty prefix the name is the
        /// counter, an underscore and a fresh GUID, such as "1_" followed by the GUID; otherwise
        /// prefix "Group" gives "Group 1", then "Group 2" if that is taken.
        /// </summary>
        public string getUniqueTableName(string prefix)
        {
            string guid = Guid.NewGuid().ToString();

            int i = 0;
            string name = "";
            do
            {
                i++;
                if (prefix == "")
                    name = prefix + i.ToString() + "_" + guid;
                else
                    name = prefix + " " + i.ToString();
            } while (FindName(name) != null);
            return name;
        }

        /// <summary>
        /// Counts only groups visible on forms and not deleted, so the number can be lower than
        /// Count.
        /// </summary>
        public override string ToString()
        {
            int count = 0;
            foreach (vdLayersGroup obj in this)
            {
                if (obj.VisibleOnForms && !obj.Deleted) count++;
            }
            return count.ToString() + " Items";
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
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdLayersGroup group in this)
            {
                group.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }

        [Browsable(false)]
        public int Count { get { return mList.Count; } }
        public IListPosition ListPosition { get { return mList; } }
        public vdLayersGroup this[int index] { get { return (mList[index]); } }
        public void ChangeOrder(vdLayersGroup Object, bool ToBack)
        {
            mList.ChangeOrder(Object, ToBack);
        }
        public bool swap(vdLayersGroup Object1, vdLayersGroup Object2)
        {
            return mList.Swap(Object1, Object2);
        }
        
        public IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        /// <summary>
        /// Updates each group, then detaches and disposes; with the owner cleared, Dispose goes on
        /// to RemoveAll.
        /// </summary>
        internal void Disconect()
        {
            foreach (vdLayersGroup group in this)
            {
                group.Update();
            }
            InternalSetOwner(null);
            Dispose();
        }

        /// <summary>
        /// _Count holds the number of non-deleted groups, matching the _Item entries written after
        /// it.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            int Count = 0;
            foreach (vdLayersGroup obj in this)
                if (!obj.Deleted)
                    Count++;

            serializer.Serialize(Count, "_Count");
            foreach (vdLayersGroup obj in this)
            {
                if (obj.Deleted) continue;
                serializer.Serialize(obj, "_Item");
            }
        }

        /// <summary>
        /// Base fields are handled first; an _Item is re-added through AddItem, so a name or Id
        /// already present is dropped, and any other field goes to the list's own deserialization.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if ("_Item" == fieldname && value != null)
                AddItem((vdLayersGroup)value);
            else
                return mList.DeSerialize(deserializer, fieldname, value);

            return true;
        }
    }
}

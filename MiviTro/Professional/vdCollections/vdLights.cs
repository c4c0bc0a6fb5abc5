/*
 * Holds vdLight objects in an ordered vdArray with an Id dictionary for membership, plus a Default
 * light that lives outside the list. The default is drawn first, bound to the document and owner
 * with the list, matched by FindName and serialized under its own field, but it is never counted,
 * enumerated or indexed. AddItem rejects names already in use, including the default's, and gives
 * unnamed lights a generated "LIGHT" name. It then indexes the light and gives it ownership,
 * document binding and history. Loading restores the default and re-adds each saved light.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    [TypeConverter]
    [Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor))]
    [GlobalizedCategory("Collections")]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLights))]
    [Guid("4FF6C467-75B7-4282-AFA5-B3F51D5E2F17")]
    public sealed class vdLights : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdLights, IvdCollectionMove
    {
        public const string classname = "vdLights";
        /// <summary>
        /// Id index for FindItem; every add, insert and remove path updates it together with mList.
        /// </summary>
        Dictionary<int, object> mdictionary = new Dictionary<int, object>();
        /// <summary>
        /// Default light configured by the constructor; deserializing a "Default" field can replace
        /// this instance with the loaded one.
        /// </summary>
        vdLight mDefault = new vdLight();
        vdArray<vdLight> mList = new vdArray<vdLight>();

        [Browsable(false)]
        public System.Type ItemType => typeof(vdLight);

        /// <summary>
        /// The default light is drawn before the listed lights, and this loop does not filter
        /// deleted lights itself.
        /// </summary>
        public void Draw(vdRender render)
        {
            Default.Draw(render);
            foreach (vdLight light in this)
            {
                light.Draw(render);
            }
        }

        /// <summary>
        /// Two passes: the first counts non-deleted lights to size the array, the second fills it
        /// in list order, so two lights with one deleted give an array of length 1.
        /// </summary>
        public System.Array GetNotDeletedItems()
        {
            int Count = 0;
            foreach (vdLight lay in this)
                if (!lay.Deleted)
                    Count++;

            Array array = Array.CreateInstance(typeof(vdLight), Count);
            Count = 0;
            foreach (vdLight lay in this)
                if (!lay.Deleted)
                {
                    array.SetValue(lay, Count);
                    Count++;
                }
            return array;
        }

        /// <summary>
        /// Counts non-deleted listed lights; the default light is not included.
        /// </summary>
        public override string ToString()
        {
            int count = 0;
            foreach (vdLight light in this)
            {
                if (!light.Deleted) count++;
            }
            return count.ToString() + " Items";
        }

        /// <summary>
        /// Binds the default light as well as every listed light.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            mDefault.SetDocument(document, isDocumentUnregister);
            foreach (vdLight light in this)
            {
                light.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }


        /// <summary>
        /// The default is a light grey directional light marked global, pointing along (-0.2, -0.2,
        /// -1).
        /// </summary>
        public vdLights()
        {
            mDefault.Name = "Default";
            mDefault.SetAsGlobalLight();
            mDefault.Direction = new MiviTro.Geometry.Vector(-0.2, -0.2, -1);
            mDefault.color = System.Drawing.Color.LightGray;
            mDefault.TypeOfLight = LightType.Directional;
        }

        /// <summary>
        /// Binds the document without registering, then applies document defaults to the default
        /// light.
        /// </summary>
        public vdLights(vdObjects.vdDocument doc)
            : this()
        {
            SetUnRegisterDocument(doc);
            this.mDefault.setDocumentDefaults();
        }
        [ScriptSerialize(CanUseHandleRef = false)]
        public vdLight Default { get { return mDefault; } }

        public IListPosition ListPosition { get { return mList; } }

        /// <summary>
        /// Calls SetDocument with isDocumentUnregister false, which reaches the default and every
        /// listed light.
        /// </summary>
        public void InitDefaults(vdDocument document)
        {
            SetDocument(document, false);
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        public vdLight this[int index]
        {
            get { return (mList[index]); }
        }

        [Browsable(false)]
        public vdLight Last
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

        public bool FindItem(vdLight item)
        {
            if (item == null) return false;
            return mdictionary.ContainsKey(item.Id);
        }

        /// <summary>
        /// The default light follows the same owner rule as the listed lights: this collection
        /// while owned, null once detached.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject item = (owner == null ? null : this);
            mDefault.InternalSetOwner(item);
            foreach (vdBaseObject obj in this)
            {
                obj.InternalSetOwner(item);
            }
        }

        /// <summary>
        /// With checkExist true a light whose Id is already indexed is reported through
        /// DublicateItemInCollection and rejected. Returns false on null, duplicate or a document
        /// veto; otherwise it indexes the Id and returns the list's result.
        /// </summary>
        bool InternalAddItem(vdLight value, bool checkExist = true)
        {
            if (value == null) return false;

            if (checkExist && FindItem(value))
            {
                Professional.Exceptions.DublicateItemInCollection.Execute(value, Document);
                return false;
            }

            if (Document != null && IsDocumentRegister)
                if (!Document.RaiseOnAddItem(value)) return false;

            mdictionary.Add(value.Id, value);
            return mList.AddItem(value);
        }

        /// <summary>
        /// The counter starts at 1 and joins the prefix with no separator: "LIGHT" gives "LIGHT1",
        /// or "LIGHT2" if LIGHT1 exists. Names go through FindName, so the default light's name
        /// also counts as taken.
        /// </summary>
        public string getUniqueTableName(string prefix)
        {
            int i = 0;
            string name = prefix;
            do
            {
                i++;
                name = prefix + i.ToString();

            } while (FindName(name) != null);
            return name;
        }

        /// <summary>
        /// Returns without adding when the name already matches a listed light or the default,
        /// ignoring case.
        /// </summary>
        public void AddItem(vdLight value)
        {
            if (value == null) return;

            if (this.FindName(value.Name) != null)
                return;

            // An empty name gets a generated name before indexing, so lights added unnamed each
            // get their own name.
            if (value.Name.Equals(string.Empty))
                value.Name = getUniqueTableName("LIGHT");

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
            AddItem(item as vdLight);
        }

        /// <summary>
        /// Owned lights are detached and have their handle value set to 0. The default light is
        /// reset the same way but stays in place as Default.
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null) return;
            foreach (vdLight figure in this)
            {
                if (figure.Owner == this)
                {
                    figure.InternalSetOwner(null);
                    figure.Handle.InternalSetValue(0);
                }
            }
            mDefault.InternalSetOwner(null);
            mDefault.Handle.InternalSetValue(0);
            mdictionary.Clear();
            mList.RemoveAll();
        }

        /// <summary>
        /// Returns false when the Id is not indexed; ownership is released only after a successful
        /// list removal of a light this collection owns.
        /// </summary>
        public bool RemoveItem(vdLight Object)
        {
            if (!FindItem(Object)) return false;

            mdictionary.Remove(Object.Id);
            var ret = mList.RemoveItem(Object);
            if (ret && Object.Owner == this)
            {
                Object.InternalSetOwner(null);
            }
            return ret;
        }
        /// <summary>
        /// Throws ArgumentOutOfRangeException for an index outside the list; the light is read
        /// first so its Id entry and owner can be cleared.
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
            }
            mList.RemoveAt(Index);
        }

        /// <summary>
        /// Both positions must be existing indexes. The light is removed and then reinserted at to,
        /// so in [A,B,C] a move from 2 to 0 gives [C,A,B].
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
        public void ChangeOrder(vdLight Object, bool ToBack)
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

        public bool swap(vdLight Object1, vdLight Object2)
        {
            return mList.Swap(Object1, Object2);
        }

        /// <summary>
        /// Valid positions run from 0 to Count inclusive. Unlike AddItem this checks no names,
        /// raises no events and adds no history; ownership is set only when this collection has an
        /// owner.
        /// </summary>
        public void InsertAt(int Index, vdLight Object)
        {
            if (!mList.IsValidInsertIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");

            if (FindItem(Object)) return;

            mdictionary.Add(Object.Id, Object);
            mList.InsertAt(Index, Object);
            if (Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);
        }

        public vdLight Add(string Name)
        {
            vdLight light = FindName(Name);
            if (light != null)
                return light;

            light = new vdLight();
            light.Name = Name;
            AddItem(light);
            return light;
        }

        /// <summary>
        /// The default is tested before the list and the comparison ignores case, so "default"
        /// returns the Default light.
        /// </summary>
        public vdLight FindName(String Name)
        {
            if (string.Compare(Default.Name, Name, true) == 0)
                return Default;

            foreach (vdLight figure in this)
                if (string.Compare(figure.Name, Name, true) == 0)
                    return figure;
            return null;
        }

        /// <summary>
        /// The default light is written first under its own field, then _Count and the non-deleted
        /// lights.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mDefault, "Default");
            int Count = 0;
            foreach (vdLight obj in this)
                if (!obj.Deleted)
                    Count++;

            serializer.Serialize(Count, "_Count");
            foreach (vdLight obj in this)
            {
                if (obj.Deleted) continue;
                serializer.Serialize(obj, "_Item");
            }
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            // A loaded light replaces the instance, but even when none is loaded the current
            // default is marked global again.
            if ("Default" == fieldname)
            {
                var item = value as vdLight;
                if (item != null)
                    mDefault = item;

                mDefault.SetAsGlobalLight();

                // When the file's version is at or below 6.6020.0.0, the default direction is set
                // to (0, 0, -1) instead of keeping the value just assigned.
                if (new Version(deserializer.version).CompareTo(new Version("6.6020.0.0")) <= 0)
                    mDefault.Direction = new MiviTro.Geometry.Vector(0, 0, -1);

                return true;
            }
            // An _Item goes through AddItem, so a light whose name is already used, including the
            // default's, is dropped; other fields go to the list.
            if ("_Item" == fieldname && value != null)
            {
                AddItem((vdLight)value);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }

        /// <summary>
        /// The cast uses as, so in RemoveItem, AddItem and FindItem an object of another type
        /// becomes null and is ignored or reported as absent.
        /// </summary>
        public bool RemoveItem(object item) => RemoveItem(item as vdLight);
        public void AddItem(object value) => AddItem(value as vdLight);
        public bool FindItem(object item) => FindItem(item as vdLight);
        object IvdObjectCollection.Item(int Index) => this[Index];
        public int GetObjectRealPosition(object item) => mList.GetObjectRealPosition(item as vdLight);
        public void InsertAt(int index, object item) => InsertAt(index, item as vdLight);
        /// <summary>
        /// Updates each listed light, but not the default, then detaches and disposes.
        /// </summary>
        internal void Disconect()
        {
            foreach (vdLight light in this)
            {
                light.Update();
            }
            InternalSetOwner(null);
            Dispose();
        }
    }
}

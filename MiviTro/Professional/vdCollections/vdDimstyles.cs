/*
 * Keeps an ordered set of dimension styles, with a list for order and position and two lookup
 * tables, one by name and one by Id. Adding goes through AddItem, which merges by name, and then
 * InternalAddItem, which rejects a duplicate Id and lets a registered document veto the add. After
 * that InternalAddItem fills both tables and then the list. Each removal path takes the style out
 * of both tables and the list, and drops its owner only if the owner is this collection. The
 * default style is kept in mStandard and is found or created under the name "STANDARD" on demand.
 * Property values that name a style as text are queued by AddResolveProperty and applied by
 * ResolveProperties, which InitDefaults runs after EnsureDefaults.
 */
namespace MiviTro.Professional.vdCollections
{
    using MiviTro.Generics;
    using MiviTro.Professional.Exceptions;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Serialize;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing.Design;
    using System.Reflection;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), Guid("B857C836-709C-4147-AF0A-BB8CF5071161"), TypeConverter, ComVisible(true), Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor)), GlobalizedCategory("Collections"), ComDefaultInterface(typeof(IvdDimstyles))]
    public sealed class vdDimstyles : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdDimstyles, IvdBaseObject, IBaseObject, IvdCollectionMove
    {
        public const string classname = "vdDimstyles";
        /// <summary>
        /// Name index, with keys compared by vdStringEqualityComparer. It must stay in step with
        /// mdictionaryid and mList: DictAdd, DictRemove and DictClear always touch both tables
        /// together.
        /// </summary>
        private Dictionary<string, object> mdictionary = new Dictionary<string, object>(new vdStringEqualityComparer());
        /// <summary>
        /// Id index, which FindItem uses for membership, so two distinct objects with the same Id
        /// count as the same item.
        /// </summary>
        private Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();
        /// <summary>
        /// Queued (object, property, table name) entries that wait for ResolveProperties, which
        /// empties this list when it finishes.
        /// </summary>
        private vdArray<resolveproperty> resolvelist = new vdArray<resolveproperty>();
        /// <summary>
        /// Default style, set by EnsureDefault and cleared by RemoveAll. IsDefault compares against
        /// it by reference.
        /// </summary>
        private MiviTro.Professional.vdPrimaries.vdDimstyle mStandard;
        private vdArray<MiviTro.Professional.vdPrimaries.vdDimstyle> mList = new vdArray<MiviTro.Professional.vdPrimaries.vdDimstyle>();

        public vdDimstyles()
        {
        }

        /// <summary>
        /// Merges by name. A new name is added, owned, given the document and announced. An
        /// existing name keeps the existing object and the incoming one is not stored, so adding a
        /// second style named "A" leaves Count unchanged.
        /// </summary>
        public void AddItem(MiviTro.Professional.vdPrimaries.vdDimstyle value)
        {
            if (value != null)
            {
                MiviTro.Professional.vdPrimaries.vdDimstyle dimstyle = this.FindName(value.Name);
                if (dimstyle == null)
                {
                    if (this.InternalAddItem(value, true))
                    {
                        // Items get an owner only while the collection itself has one, which
                        // matches the rule in InternalSetOwner below.
                        if (this.Owner != null)
                        {
                            value.InternalSetOwner(this);
                        }
                        // A style added to an unregistered collection is given the document as
                        // unregistered too.
                        value.SetDocument(this.Document, !this.IsDocumentRegister);
                        if (this.Document != null)
                        {
                            value.AddHistoryEx("Deleted", true);
                        }
                        if ((this.Document != null) && this.IsDocumentRegister)
                        {
                            this.Document.RaiseOnAfterAddItem(value);
                        }
                    }
                }
                else
                {
                    // Only the document's own DimStyles table copies settings from a different
                    // incoming object. Re-adding the very same instance only clears its Deleted
                    // flag.
                    if (this.IsDocumentDefaultTable && !object.ReferenceEquals(dimstyle, value))
                    {
                        dimstyle.MatchProperties(value, this.Document);
                        dimstyle.SetNewHandle(value);
                    }
                    if (dimstyle.Deleted)
                    {
                        dimstyle.Deleted = false;
                    }
                }
            }
        }

        public void AddItem(object value)
        {
            // The as cast turns any non-style value into null, which AddItem ignores without
            // error.
            this.AddItem(value as MiviTro.Professional.vdPrimaries.vdDimstyle);
        }

        public void Add(object item)
        {
            this.AddItem(item as MiviTro.Professional.vdPrimaries.vdDimstyle);
        }

        public void AddResolveProperty(object _ObjectOfProperty, string _PropertyName, string _TableName)
        {
            this.resolvelist.AddItem(new resolveproperty(_ObjectOfProperty, _PropertyName, _TableName));
        }

        /// <summary>
        /// Returns the style with this name, creating it when none exists. The new object is
        /// returned whether or not InternalAddItem accepted it.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdDimstyle Add(string Name)
        {
            MiviTro.Professional.vdPrimaries.vdDimstyle dimstyle = this.FindName(Name);
            if (dimstyle == null)
            {
                dimstyle = new MiviTro.Professional.vdPrimaries.vdDimstyle();
                dimstyle.Name = Name;
                this.AddItem(dimstyle);
            }
            return dimstyle;
        }

        /// <summary>
        /// Null on an empty collection, otherwise the item at Count - 1 in list order.
        /// </summary>
        [Browsable(false)]
        public MiviTro.Professional.vdPrimaries.vdDimstyle Last
        {
            get
            {
                if (this.Count == 0)
                {
                    return null;
                }
                return this[this.Count - 1];
            }
        }

        /// <summary>
        /// Both indices must be valid for the current list. Removal happens before insertion, so to
        /// counts positions after the removal: with [A,B,C], Move(2,0) removes C to give [A,B] and
        /// inserts it at 0 to give [C,A,B]. The tables are untouched because membership does not
        /// change.
        /// </summary>
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (this.mList.IsValidIndex(from) && this.mList.IsValidIndex(to))
            {
                MiviTro.Professional.vdPrimaries.vdDimstyle movedStyle = this[from];
                this.mList.RemoveAt(from);
                this.mList.InsertAt(to, movedStyle);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Each queued entry looks up a property by name through reflection and is skipped if none
        /// is found. An invalid table name is replaced with a generated unique one, and Add finds
        /// or creates the style, which is then assigned. A failed assignment is only written to the
        /// console, and the queue is cleared in every case.
        /// </summary>
        public void ResolveProperties()
        {
            Type type;
            PropertyInfo info2;
            foreach (resolveproperty item in this.resolvelist)
            {
                type = item.ObjectOfProperty.GetType();
                info2 = type.GetProperty(item.PropertyName);
                if (info2 != null)
                {
                    string tableName = item.TableName;
                    if (!InvalidTableNameException.IsTableNameValid(tableName))
                    {
                        tableName = this.getUniqueTableName("VdrawFix_");
                    }
                    try
                    {
                        info2.SetValue(item.ObjectOfProperty, this.Add(tableName), null);
                    }
                    catch
                    {
                        Console.WriteLine("Wrong resolving property");
                    }
                }
            }
            this.resolvelist.RemoveAll();
        }

        [Browsable(false)]
        public Type ItemType
        {
            get
            {
                return typeof(MiviTro.Professional.vdPrimaries.vdDimstyle);
            }
        }

        public void ClearIndexDictionary()
        {
            this.mList.ClearIndexDictionary();
        }

        /// <summary>
        /// Items are removed only when the collection has no owner, so an owned collection keeps
        /// its styles after Dispose.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (this.Owner == null)
            {
                this.RemoveAll();
            }
        }

        /// <summary>
        /// Calls Update on each style, then detaches the owner, which also clears each item's
        /// owner, and then calls Dispose. Because the owner is null by that point, Dispose goes on
        /// to RemoveAll.
        /// </summary>
        internal void Disconect()
        {
            foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
            {
                current.Update();
            }
            this.InternalSetOwner(null);
            this.Dispose();
        }

        /// <summary>
        /// Dictionary.Add throws on a key that is already present. AddItem checks the name and
        /// InternalAddItem checks the Id beforehand, while InsertAt checks only the Id.
        /// </summary>
        private void DictAdd(MiviTro.Professional.vdPrimaries.vdDimstyle obj)
        {
            this.mdictionary.Add(obj.Name, obj);
            this.mdictionaryid.Add(obj.Id, obj);
        }

        private void DictClear()
        {
            this.mdictionary.Clear();
            this.mdictionaryid.Clear();
        }

        private void DictRemove(MiviTro.Professional.vdPrimaries.vdDimstyle obj)
        {
            this.mdictionary.Remove(obj.Name);
            this.mdictionaryid.Remove(obj.Id);
        }

        /// <summary>
        /// Only the name key moves, since the Id does not change. This throws if newName is already
        /// taken.
        /// </summary>
        internal void DictRename(MiviTro.Professional.vdPrimaries.vdDimstyle obj, string oldname, string newName)
        {
            this.mdictionary.Remove(oldname);
            this.mdictionary.Add(newName, obj);
        }

        /// <summary>
        /// Membership is by Id, not by reference. Null gives false.
        /// </summary>
        public bool FindItem(MiviTro.Professional.vdPrimaries.vdDimstyle item)
        {
            return ((item != null) && this.mdictionaryid.ContainsKey(item.Id));
        }

        public bool FindItem(object item)
        {
            return this.FindItem(item as MiviTro.Professional.vdPrimaries.vdDimstyle);
        }

        /// <summary>
        /// The name table throws on a null Name. A missing name returns null.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdDimstyle FindName(string Name)
        {
            if (this.mdictionary.ContainsKey(Name))
            {
                return (this.mdictionary[Name] as MiviTro.Professional.vdPrimaries.vdDimstyle);
            }
            return null;
        }

        /// <summary>
        /// Makes two passes, first counting and then filling, so the array length matches exactly.
        /// Items keep list order.
        /// </summary>
        public System.Array GetNotDeletedItems()
        {
            int count = 0;
            System.Array instance;
            foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
            {
                if (!current.Deleted)
                {
                    count++;
                }
            }
            instance = System.Array.CreateInstance(typeof(MiviTro.Professional.vdPrimaries.vdDimstyle), count);
            count = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
            {
                if (!current.Deleted)
                {
                    instance.SetValue(current, count);
                    count++;
                }
            }
            return instance;
        }

        /// <summary>
        /// Same filter plus VisibleOnForms, but the result is then sorted with the styles' own
        /// comparison rather than kept in list order.
        /// </summary>
        public System.Array GetNotDeletedItemsAndVisibleOnForms()
        {
            int count = 0;
            System.Array instance;
            foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
            {
                if (!current.Deleted && current.VisibleOnForms)
                {
                    count++;
                }
            }
            instance = System.Array.CreateInstance(typeof(MiviTro.Professional.vdPrimaries.vdDimstyle), count);
            count = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
            {
                if (!current.Deleted && current.VisibleOnForms)
                {
                    instance.SetValue(current, count);
                    count++;
                }
            }
            System.Array.Sort(instance);
            return instance;
        }

        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }

        public int GetObjectRealPosition(object item)
        {
            return this.mList.GetObjectRealPosition(item as MiviTro.Professional.vdPrimaries.vdDimstyle);
        }

        /// <summary>
        /// The GUID is made once per call and only the counter changes. With prefix "VdrawFix_" the
        /// candidates are "VdrawFix_1_&lt;guid&gt;", then "VdrawFix_2_&lt;guid&gt;" and so on,
        /// until FindName finds no match.
        /// </summary>
        public string getUniqueTableName(string prefix)
        {
            string guidText = Guid.NewGuid().ToString();
            int nameCounter = 0;
            string name;
            do
            {
                nameCounter++;
                name = prefix + nameCounter.ToString() + "_" + guidText;
            }
            while (this.FindName(name) != null);
            return name;
        }

        /// <summary>
        /// The checks run in this order: null, then duplicate Id (reported through
        /// DublicateItemInCollection), then the registered document's RaiseOnAddItem veto. Only
        /// after all three are the tables filled, and then the list's own AddItem result is
        /// returned.
        /// </summary>
        private bool InternalAddItem(MiviTro.Professional.vdPrimaries.vdDimstyle value, bool checkExist)
        {
            if (value == null)
            {
                return false;
            }
            if (checkExist && this.FindItem(value))
            {
                DublicateItemInCollection.Execute(value, this.Document);
                return false;
            }
            if (((this.Document != null) && this.IsDocumentRegister) && !this.Document.RaiseOnAddItem(value))
            {
                return false;
            }
            this.DictAdd(value);
            return this.mList.AddItem(value);
        }

        /// <summary>
        /// Matches by name. A style already in this collection with that name is returned
        /// unchanged, even if its settings differ. Otherwise a new style is created and its
        /// properties are copied from obj.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdDimstyle InsertCopyOf(MiviTro.Professional.vdPrimaries.vdDimstyle obj)
        {
            if (obj == null)
            {
                return null;
            }
            MiviTro.Professional.vdPrimaries.vdDimstyle dimstyle = this.FindName(obj.Name);
            if (object.ReferenceEquals(dimstyle, obj))
            {
                return dimstyle;
            }
            if (dimstyle != null)
            {
                return dimstyle;
            }
            dimstyle = this.Add(obj.Name);
            dimstyle.MatchProperties(obj, this.Document);
            return dimstyle;
        }

        /// <summary>
        /// Throws for an index outside 0..Count. Items already present by Id are ignored. Unlike
        /// AddItem there is no name merge, no document veto and no after-add event.
        /// </summary>
        public void InsertAt(int Index, MiviTro.Professional.vdPrimaries.vdDimstyle Object)
        {
            if (!this.mList.IsValidInsertIndex(Index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            if (!this.FindItem(Object))
            {
                this.DictAdd(Object);
                this.mList.InsertAt(Index, Object);
                if (this.Owner != null)
                {
                    Object.InternalSetOwner(this);
                }
                Object.SetDocument(this.Document, !this.IsDocumentRegister);
            }
        }

        public void InsertAt(int index, object item)
        {
            this.InsertAt(index, item as MiviTro.Professional.vdPrimaries.vdDimstyle);
        }

        /// <summary>
        /// Child styles point at this collection only while the collection has an owner; detaching
        /// it clears every child's owner.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject newOwner = (owner == null) ? null : this;
            foreach (vdBaseObject current in this)
            {
                current.InternalSetOwner(newOwner);
            }
        }

        public bool IsDefault(vdPrimary obj)
        {
            return (obj == this.mStandard);
        }

        /// <summary>
        /// True only when this instance is the document's DimStyles table, not merely a collection
        /// attached to it.
        /// </summary>
        private bool IsDocumentDefaultTable
        {
            get
            {
                return ((this.Document != null) && object.ReferenceEquals(this, this.Document.DimStyles));
            }
        }

        public MiviTro.Generics.IListPosition ListPosition
        {
            get
            {
                return this.mList;
            }
        }

        public void MakeIndexDictionary()
        {
            this.mList.MakeIndexDictionary();
        }

        /// <summary>
        /// Selects every dimension in the document, nested ones included, through an unregistered
        /// selection with events frozen. The same rule is then applied to the dimensions and to the
        /// styles. For example, a TextHeight of 2.5 with a text style height of 3.0 becomes 0,
        /// while with a style height of 0 it stays at 2.5.
        /// </summary>
        public void ModifyDimTextHeight()
        {
            if (this.Document != null)
            {
                vdSelection selection = new vdSelection();
                selection.SetUnRegisterDocument(this.Document);
                selection.FreezeEvents = true;
                MiviTro.Professional.vdObjects.vdFilterObject filterobj = new MiviTro.Professional.vdObjects.vdFilterObject();
                filterobj.NestedObjects = true;
                filterobj.Types.AddItem("vdDimension");
                selection.FilterSelect(filterobj);
                foreach (vdDimension current in selection)
                {
                    if ((current.TextHeight != 0.0) && (current.TextStyle.Height != 0.0))
                    {
                        current.TextHeight = 0.0;
                    }
                }
                foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
                {
                    if ((current.TextHeight != 0.0) && (current.TextStyle.Height != 0.0))
                    {
                        current.TextHeight = 0.0;
                    }
                }
            }
        }

        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        /// <summary>
        /// Requires a Document, because it is dereferenced with no check. It asks the document for
        /// unused dimension styles, deletes each one without further checks and returns how many
        /// were deleted.
        /// </summary>
        public int Purge()
        {
            int purgedCount = 0;
            vdTableDependeciesArgs tableDependeciesArgs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.DimStyles);
            this.Document.GetUnUsedTables(tableDependeciesArgs);
            foreach (vdPrimary current in tableDependeciesArgs.DimStyles)
            {
                current.InternalDeleteNoCheck();
                purgedCount++;
            }
            tableDependeciesArgs.Dispose();
            return purgedCount;
        }

        /// <summary>
        /// Both tables are cleared before the list removal. The owner is cleared only when the list
        /// removal succeeds and the style is owned by this collection.
        /// </summary>
        public bool RemoveItem(MiviTro.Professional.vdPrimaries.vdDimstyle Object)
        {
            if (!this.FindItem(Object))
            {
                return false;
            }
            this.DictRemove(Object);
            bool styleRemoved = this.mList.RemoveItem(Object);
            if (styleRemoved && object.ReferenceEquals(Object.Owner, this))
            {
                Object.InternalSetOwner(null);
            }
            return styleRemoved;
        }

        public bool RemoveItem(object item)
        {
            return this.RemoveItem(item as MiviTro.Professional.vdPrimaries.vdDimstyle);
        }

        /// <summary>
        /// Styles owned here lose their owner and get a zero handle. Clearing mStandard means the
        /// next Standard access finds or creates "STANDARD" again.
        /// </summary>
        public void RemoveAll()
        {
            if (this.mList != null)
            {
                foreach (MiviTro.Professional.vdPrimaries.vdDimstyle lssitem in this)
                {
                    if (object.ReferenceEquals(lssitem.Owner, this))
                    {
                        lssitem.InternalSetOwner(null);
                        lssitem.Handle.InternalSetValue((ulong) 0L);
                    }
                }
                this.DictClear();
                this.mList.RemoveAll();
                this.mStandard = null;
            }
        }

        /// <summary>
        /// Throws for an index outside 0..Count-1. The style is read before removal so that its
        /// table entries and owner can be cleared.
        /// </summary>
        public void RemoveAt(int Index)
        {
            if (!this.mList.IsValidRemoveIndex(Index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            MiviTro.Professional.vdPrimaries.vdDimstyle o = this[Index];
            this.DictRemove(o);
            if (object.ReferenceEquals(o.Owner, this))
            {
                o.InternalSetOwner(null);
            }
            this.mList.RemoveAt(Index);
        }

        public void ChangeOrder(MiviTro.Professional.vdPrimaries.vdDimstyle Object, bool ToBack)
        {
            // Position history is recorded before the move: 0 when sending to back, Count - 1
            // otherwise.
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : (this.Count - 1), this);
            this.mList.ChangeOrder(Object, ToBack);
        }

        /// <summary>
        /// Passes the document and its registration flag on to every item. This always returns
        /// true.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            int count = this.Count;
            for (int i = 0; i < count; i++)
            {
                this[i].SetDocument(document, isDocumentUnregister);
            }
            return true;
        }

        public bool swap(MiviTro.Professional.vdPrimaries.vdDimstyle Object1, MiviTro.Professional.vdPrimaries.vdDimstyle Object2)
        {
            return this.mList.Swap(Object1, Object2);
        }

        /// <summary>
        /// Counts only visible, non-deleted styles, so three styles with one deleted give "2
        /// Items".
        /// </summary>
        public override string ToString()
        {
            int shownCount = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdDimstyle current in this)
            {
                if (current.VisibleOnForms && !current.Deleted)
                {
                    shownCount++;
                }
            }
            return (shownCount.ToString() + " Items");
        }

        /// <summary>
        /// The order matters: the document must be set before defaults are created, and STANDARD
        /// exists before queued properties are resolved.
        /// </summary>
        public void InitDefaults(MiviTro.Professional.vdObjects.vdDocument document)
        {
            this.SetDocument(document, false);
            this.EnsureDefaults();
            this.ResolveProperties();
        }

        public void EnsureDefaults()
        {
            this.EnsureDefault(ref this.mStandard);
        }

        /// <summary>
        /// Handles two cases. A default owned here is only revived. Otherwise, when the default is
        /// null or not a member by Id, an existing "STANDARD" is used, or a new one with document
        /// defaults is created and added. A member that is not owned here, as happens in an unowned
        /// collection, is kept.
        /// </summary>
        private void EnsureDefault(ref MiviTro.Professional.vdPrimaries.vdDimstyle item)
        {
            if ((item != null) && object.ReferenceEquals(item.Owner, this))
            {
                if (item.Deleted)
                {
                    item.Deleted = false;
                }
            }
            else
            {
                if ((item == null) || !this.FindItem(item))
                {
                    MiviTro.Professional.vdPrimaries.vdDimstyle standardStyle = this.FindName("STANDARD");
                    if (standardStyle != null)
                    {
                        item = standardStyle;
                    }
                    else
                    {
                        item = new MiviTro.Professional.vdPrimaries.vdDimstyle();
                        item.SetUnRegisterDocument(this.Document);
                        item.setDocumentDefaults();
                        item.Name = "STANDARD";
                        this.AddItem(item);
                    }
                }
                if (item.Deleted)
                {
                    item.Deleted = false;
                }
            }
        }

        public MiviTro.Professional.vdPrimaries.vdDimstyle this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }

        /// <summary>
        /// Reading this property can add a STANDARD style to the collection as a side effect.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdDimstyle Standard
        {
            get
            {
                this.EnsureDefault(ref this.mStandard);
                return this.mStandard;
            }
        }

        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }

        /// <summary>
        /// Fields are offered to the base first. Each non-null "_Item" is cast to vdDimstyle, which
        /// throws for other types, and goes through AddItem, so a repeated name merges instead of
        /// duplicating. Any other field is passed on to the list.
        /// </summary>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            if ((fieldname == "_Item") && (value != null))
            {
                this.AddItem((MiviTro.Professional.vdPrimaries.vdDimstyle) value);
                return true;
            }
            return this.mList.DeSerialize(deserializer, fieldname, value);
        }

        /// <summary>
        /// The "_Count" value written here equals the number of "_Item" entries that follow,
        /// because both skip deleted styles.
        /// </summary>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            int count = 0;
            foreach (MiviTro.Professional.vdObjects.vdPrimary current in this)
            {
                if (!current.Deleted)
                {
                    count++;
                }
            }
            serializer.Serialize(count, "_Count");
            foreach (MiviTro.Professional.vdObjects.vdPrimary current in this)
            {
                if (!current.Deleted)
                {
                    serializer.Serialize(current, "_Item");
                }
            }
        }
    }
}

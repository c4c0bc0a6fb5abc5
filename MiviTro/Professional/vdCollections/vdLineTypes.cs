/*
 * Keeps a document's line types in an ordered list, plus two lookup dictionaries (one by name, one
 * by Id) that the add, insert and remove methods here keep in step. Eight built-in line types are
 * cached in fields and created or repaired on demand by EnsureDefault. InitDefaults seeds a set of
 * named standard patterns and then resolves queued property references against the table. Items
 * also come from .lin text through Load, which builds a line type from a name record followed by a
 * data record, and from deserialization through AddItem, where a name match merges instead of
 * adding. Deleted items stay in the list and are filtered out by the array getters, ToString and
 * Serialize.
 */
using System;
using System.IO;
using System.Collections;
using System.Windows.Forms;
using System.ComponentModel;
using System.Reflection;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Professional.Exceptions;
using System.Runtime.InteropServices;
using System.Collections.Generic;

namespace MiviTro.Professional.vdCollections
{
	#region vdLineTypes Class

    /// <include file='vdCollections/vdLineTypes.xml' path='vdCollections/vdLineTypes/class/*' />
	[Serializable()]
    [GlobalizedCategory("Collections")]
    [System.ComponentModel.Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLineTypes))] 
    [Guid("56AD7891-2DEA-4861-9428-3DE172347FEB")]
	public sealed class vdLineTypes : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdLineTypes, IvdCollectionMove
	{
	    /// <summary>
	    /// Class name constant held as a plain string.
	    /// </summary>
	    public const string classname = "vdLineTypes";
		#region Dictionary's Functions

        /// <summary>
        /// Store current type of collection and returns object's type
        /// </summary>
        [Browsable(false)]
        public Type ItemType
        {
            // Reports vdLineType as the element type through IItemTypeCollection, whatever the
            // list currently holds.
            get
            {
                return typeof(vdLineType);
            }
        }

        /// <summary>
        /// Rekeys only the name dictionary, because the Id dictionary is unaffected by a rename.
        /// Remove runs before Add so the same object is not listed twice. Dictionary.Add throws
        /// ArgumentException if newName is already a key.
        /// </summary>
        internal void DictRename(vdLineType obj, string oldname, string newName)
        {
            mdictionary.Remove(oldname);
            mdictionary.Add(newName, obj);
        }
        /// <summary>
        /// Registers the item under both its name and its Id. Dictionary.Add throws on a duplicate
        /// key, so callers check FindName or FindItem before reaching here.
        /// </summary>
        private void DictAdd(vdLineType obj)
        {
            mdictionary.Add(obj.Name, obj);
            mdictionaryid.Add(obj.Id, obj);
        }
        /// <summary>
        /// Drops both keys. A missing key is simply ignored by Dictionary.Remove.
        /// </summary>
        private void DictRemove(vdLineType obj)
        {
            mdictionary.Remove(obj.Name);
            mdictionaryid.Remove(obj.Id);
        }
        /// <summary>
        /// Empties both lookups. RemoveAll calls this together with clearing the list, so lookups
        /// and list stay consistent.
        /// </summary>
        private void DictClear()
        {
            mdictionary.Clear();
            mdictionaryid.Clear();
        }

        #endregion
		
		#region Defaults

        /// <summary>
        /// Cached references to the eight built-in line types. EnsureDefault fills them lazily,
        /// RemoveAll resets them to null, and IsDefault compares against them by reference.
        /// </summary>
        vdLineType mSolid ;
        vdLineType mByLayer ;
        vdLineType mByBlock ;
        vdLineType mDPIDash ;
        vdLineType mDPIDot ;
        vdLineType mDPIDashDot ;
        vdLineType mDPIDashDotDot;
        vdLineType mInvisible ;
        #endregion

		#region Methods

        /// <summary>
        /// Adds property reference to a table vdline type
        /// </summary>
        public void AddResolveProperty(object _ObjectOfProperty, string _PropertyName, string _TableName)
        {
            // Only queues the request. Nothing is assigned until ResolveProperties runs, which
            // InitDefaults does as its last step.
            resolvelist.AddItem(new resolveproperty(_ObjectOfProperty, _PropertyName, _TableName));
        }

        /// <summary>
        /// this function resolves the properties of the added objects
        /// </summary>
        public void ResolveProperties()
        {
            // Each queued entry names an object, a property and a table name. The property gets
            // the line type returned by Add(tableName), which is the existing one with that name
            // or a newly added one.
            foreach (resolveproperty p in resolvelist)
            {
                // Reflection finds only a public instance property with this exact name. Entries
                // whose property cannot be found are skipped without any message.
                PropertyInfo prop = p.ObjectOfProperty.GetType().GetProperty(p.PropertyName);
                if (prop == null) continue;
                string tableName = p.TableName;
                // A table name rejected by the validity check is swapped for a generated unique
                // name, so the property still receives a line type rather than none.
                if (!Exceptions.InvalidTableNameException.IsTableNameValid(tableName))
                {
                    //the entity's name in unacceptable
                    tableName = getUniqueTableName("VdrawFix_");
                }
                try
                {
                    // SetValue fails, for example, when the property's type cannot hold a
                    // vdLineType or it has no setter. Such failures are only written to the
                    // console and the loop continues.
                    prop.SetValue(p.ObjectOfProperty, this.Add(tableName), null);
                }
                catch
                {
                    System.Console.WriteLine("Wrong resolving property");
                }
            }
            // The queue is emptied whether or not entries succeeded, so each request is attempted
            // exactly once.
            resolvelist.RemoveAll();


        }
		        /// <summary>
        /// Returns a unique tablename that begins with the prefix provided.
        /// </summary>        
        public string getUniqueTableName(string prefix)
        {
            // One GUID is created per call, and only the counter changes between tries. With
            // prefix "VdrawFix_" the first candidate is "VdrawFix_1_" followed by the GUID; if
            // FindName finds that name, the next is "VdrawFix_2_" with the same GUID, and so on.
            string uniquename = System.Guid.NewGuid().ToString();
            int innerCount = 0;
            string tableName;
            do
            {
                innerCount++;
                tableName = prefix+innerCount.ToString() + "_" + uniquename;
            }while (this.FindName(tableName)!=null);
            return tableName;
        }
        /// <summary>
        /// Returns the items that are not marked deleted and with visible on forms equal to true in a System.Array.
        /// The returned object is cast-able to vdLinetype[]
        /// </summary> 
        public System.Array GetNotDeletedItemsAndVisibleOnForms()
        {
            // The first pass counts items that are both not deleted and visible on forms, so the
            // array can be created at its exact size.
            int cnt = 0;
            foreach (vdLineType item in this)
            {
                if (!item.Deleted)
                    if (item.VisibleOnForms) cnt++;
            }

            // Array.CreateInstance with the vdLineType element type is what lets callers cast the
            // result to vdLineType[].
            Array ret = Array.CreateInstance(typeof(vdLineType), cnt);
            // The second pass reuses cnt as the write position and applies the same two tests, so
            // it fills exactly the slots counted. Example: five items, one deleted and one hidden,
            // give a three-element array in list order.
            cnt = 0;
            foreach (vdLineType item in this)
            {
                if (!item.Deleted)
                    if (item.VisibleOnForms) 
                    {
                        ret.SetValue(item, cnt);
                        cnt++;
                    }
            }
            return ret;
        }
        /// <summary>
        /// Returns the items that are not marked deleted in a System.Array.
        /// The returned object is cast-able to vdLinetype[]
        /// </summary> 
        public System.Array GetNotDeletedItems()
        {
            // Same two-pass scheme, filtered only on Deleted; hidden items are included here.
            int cnt = 0;
            foreach (object item in this)
            {
                if (!((vdLineType)item).Deleted) cnt++;
            }

            Array ret = Array.CreateInstance(typeof(vdLineType), cnt);
            cnt = 0;
            foreach (vdLineType item in this)
            {
                if (!item.Deleted) 
                {
                    ret.SetValue(item,cnt);
                    cnt++;
                }
            }
            return ret;
        }
   
		#region Defaults

        /// <summary>
        /// SOLID LineType.
        /// </summary>
        public vdLineType Solid
        {
            // Reading any of these default properties can change the collection, because
            // EnsureDefault may add, rebuild or undelete the line type before it is returned.
            get { EnsureDefault(ref mSolid, "SOLID"); return mSolid; }
        }
        /// <summary>
        /// ByLayer LineType.
        /// </summary>
        public vdLineType ByLayer
        {
            get { EnsureDefault(ref mByLayer, "BYLAYER"); return mByLayer; }
        }
        /// <summary>
        /// ByBlock LineType.
        /// </summary>
        public vdLineType ByBlock
        {
            get { EnsureDefault(ref mByBlock, "BYBLOCK"); return mByBlock; }
        }
        /// <summary>
        /// DASH LineType.
        /// </summary>
        public vdLineType DPIDash
        {
            get { EnsureDefault(ref mDPIDash, "DASHED0"); return mDPIDash; }
        }
        /// <summary>
        /// DOT LineType.
        /// </summary>
        public vdLineType DPIDot
        {
            get { EnsureDefault(ref mDPIDot, "DOT0"); return mDPIDot; }
        }
        /// <summary>
        /// DASH DOT LineType.
        /// </summary>
        public vdLineType DPIDashDot
        {
            get { EnsureDefault(ref mDPIDashDot, "DASHDOT0"); return mDPIDashDot; }
        }
        /// <summary>
        /// Backed by the DASHDOTDOT0 definition in EnsureDefault.
        /// </summary>
        public vdLineType DPIDashDotDot
        {
            get { EnsureDefault(ref mDPIDashDotDot, "DASHDOTDOT0"); return mDPIDashDotDot; }
        }
        /// <summary>
        /// INVISIBLE LineType.
        /// </summary>
        public vdLineType Invisible
        {
            get { EnsureDefault(ref mInvisible, "INVISIBLE"); return mInvisible; }
        }
        /// <summary>
        /// Determines if the specifed object is a default LineType
        /// </summary>
        public bool IsDefault(vdPrimary obj)
        {
            // Compares only against the cached fields, so a same-named line type counts as default
            // only after EnsureDefault has cached it.
            return (obj == mSolid ||
                obj == mByLayer ||
                obj == mByBlock ||
                obj == mDPIDash ||
                obj == mDPIDot ||
                obj == mDPIDashDot||
                obj == mDPIDashDotDot||
                obj == mInvisible);
        }

        /// <summary>
        /// Has three outcomes. A cached item owned by this collection is just undeleted and left
        /// untouched. A null cached item, or one whose Id is not in the collection, is replaced by
        /// the same-named item if present, or by a new one, and then rebuilt to the built-in
        /// definition. Any other cached item is only undeleted at the end.
        /// </summary>
        private void EnsureDefault(ref vdLineType item, string name)
        {
            // Owner equals this only when AddItem ran while the collection had an owner. For an
            // unowned collection this branch never fires, and the FindItem test below decides.
            if ( item != null && item.Owner == this )
            {
                if (item.Deleted)
                {
                    item.Deleted = false;
                }
                return;
            }
        	else if (item == null || !FindItem(item))
            {
                // delayed loading
                vdLineType exist = this.FindName(name);
                // A same-named item, for instance one loaded from a file before the cache was set,
                // is reused. It still has its segments and comment overwritten by the branches
                // below.
                if (exist != null)
                {
                    item = exist;
                }
                else
                {
                    // A new item is attached to the document in unregistered form and given
                    // document defaults before it is named, matching how Load creates items.
                    item = new vdLineType();
                    item.SetUnRegisterDocument(this.Document);
                    item.setDocumentDefaults();
                    item.Name = name;
                }
                // The names are compared ignoring case. Each branch switches IsDPIScale off and
                // clears the segments first, so a reused item keeps none of its previous pattern.
                // The patterned types switch IsDPIScale back on only after their segments are in
                // place.
                if (String.Compare(name, "SOLID", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "SOLID________________________________________";
                }
                else if (String.Compare(name, "BYLAYER", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "BYLAYER________________________________________";
                }
                else if (String.Compare(name, "BYBLOCK", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "BYBLOCK________________________________________";
                }
                else if (String.Compare(name, "DASHED0", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "Dashed0 __ __ __ __ __ __ __ __ __ __ __ __ __ _";
                    // DASHED0 is one pair, 0.5 then -0.5, repeated along the line.
                    item.Segments.AddItem(new LineTypeSegment(0.5));
                    item.Segments.AddItem(new LineTypeSegment(-0.5));
                    item.IsDPIScale = true;
                }
                else if (String.Compare(name, "DOT0", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "Dot0 ........................................";
                    // DOT0 is four identical pairs of 0 and -0.25.
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.25));
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.25));
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.25));
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.25));
                    item.IsDPIScale = true;
                }
                else if (String.Compare(name, "DASHDOT0", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "Dashdot __ . __ . __ . __ . __ . __ . __ . __";
                    item.Segments.AddItem(new LineTypeSegment(0.4));
                    item.Segments.AddItem(new LineTypeSegment(-0.3));
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.3));
                    item.IsDPIScale = true;
                }
                else if (String.Compare(name, "DASHDOTDOT0", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "Dashdot __ . . __ . . __ . . __ . . __ . . __ . . __ . . __";
                    // The three negative entries are 0.23, 0.24 and 0.23 in magnitude.
                    item.Segments.AddItem(new LineTypeSegment(0.3));
                    item.Segments.AddItem(new LineTypeSegment(-0.23));
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.24));
                    item.Segments.AddItem(new LineTypeSegment(0));
                    item.Segments.AddItem(new LineTypeSegment(-0.23));
                    item.IsDPIScale = true;
                }
                else if (String.Compare(name, "INVISIBLE", true) == 0)
                {
                    item.IsDPIScale = false;
                    item.Segments.RemoveAll();
                    item.Comment = "Invisible(                        )";
                    // INVISIBLE is made only of negative entries, two of -1.0.
                    item.Segments.AddItem(new LineTypeSegment(-1.0));
                    item.Segments.AddItem(new LineTypeSegment(-1.0));
                    item.IsDPIScale = true;
                }
                // A reused item is already in the list and dictionaries, so only a freshly created
                // one is added. AddItem finds no name match for it.
                if(exist==null)
                    AddItem(item);
            }
            // Covers the third outcome, and also re-enables a reused item that was marked deleted.
            if (item.Deleted)
            {
                item.Deleted = false;
            }
        }
        #endregion

        #endregion

        #region Properties

        /// <summary>
        /// Maps name to item using vdStringEqualityComparer for key comparison. FindName depends
        /// entirely on it, so it must stay in step with mList.
        /// </summary>
        private Dictionary<string, object> mdictionary = new Dictionary<string, object>(new vdStringEqualityComparer());
        /// <summary>
        /// Maps Id to item and backs FindItem, so membership is decided by Id rather than by
        /// reference or name.
        /// </summary>
        private Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();
        /// <summary>
        /// Pending property assignments queued by AddResolveProperty and drained by
        /// ResolveProperties.
        /// </summary>
        private vdArray<resolveproperty> resolvelist = new vdArray<resolveproperty>();
        #endregion
        #region ToString
        /// <summary>
        /// Returns a <see cref="System.String"/> that represents the current <see cref="vdLineTypes"/>.
        /// </summary>
        /// <returns>
        /// A <see cref="System.String"/> that represents the current <see cref="vdLineTypes"/>.
        /// </returns>
        /// <remarks>
        /// Returns only the count of the items that are not deleted and visible on forms
        /// </remarks>
        public override string ToString()
        {
            // Counts with the same filter as GetNotDeletedItemsAndVisibleOnForms. Five items with
            // one deleted and one hidden give "3 Items".
            int itemsVisibleOnForms = 0;
            foreach (vdLineType item in this)
            {
                if (!item.Deleted)
                    if (item.VisibleOnForms) 
                        itemsVisibleOnForms++;
            }
            return itemsVisibleOnForms.ToString() + " Items";
        }
        #endregion

		#region Dispose
        /// <summary>
        /// Disposes the collection and removes all items if it has no owner.
        /// </summary>
        public override void Dispose()
        {
            // The base dispose runs first. The items are removed only when the collection has no
            // owner, so an owned collection keeps its contents.
            base.Dispose();
            if (this.Owner != null) return;
            RemoveAll();
        }
        #endregion

        #region SetDocument
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // Pushes the document and registration flag down to every item as well. The result is
            // always true.
            base.SetDocument(document, isDocumentUnregister);
            int count = this.Count;
            for (int i = 0; i < count; ++i) this[i].SetDocument(document, isDocumentUnregister);
            return true;
        }
        #endregion

        #region Properties
        /// <summary>
        /// Holds the items in order. The two dictionaries index these same objects, and the
        /// enumerator, indexer and Count all read this list.
        /// </summary>
        vdArray<vdLineType> mList = new vdArray<vdLineType>();

        public IListPosition ListPosition
        {
            get
            {
                // Returns the backing list itself rather than a copy.
                return this.mList;
            }
        }
        public IEnumerator GetEnumerator()
        {
            // Enumerates every item, deleted ones included, which is why the filtering methods
            // test Deleted themselves.
            return this.mList.GetEnumerator();
        }
        /// <summary>
        /// Readonly property. Returns the item <see cref="MiviTro.Professional.vdPrimaries.vdLineType"/> at the given index. 
        /// </summary>
        public vdLineType this[int index]
        {
            get
            {
                // Has no bounds handling of its own; an invalid index is handled by vdArray.
                return this.mList[index];
            }
        }
        /// <summary>
        /// Provides readonly access to the last item in the collection.
        /// </summary>
        ///<value><see cref="MiviTro.Professional.vdPrimaries.vdLineType"/>  Could be null (nothing) if the collection is empty</value>
        [Browsable(false)]
        public vdLineType Last
        {
            get
            {
                // Guards against an empty list, where Count - 1 would be -1.
                if (this.Count == 0) return null;
                return this[Count - 1];
            }
        }
        /// <summary>
        /// Element count
        /// </summary>
        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }

        #endregion

        #region Functions

        #region Find
        /// <summary>
        /// Returns the valid if the provided item belongs to the collection. 
        /// </summary>
        /// <param name="item"> The item to find. </param>
        /// <returns>true if found, false othewise</returns>
        public bool FindItem(vdLineType item)
        {
            // A null item is never a member. Otherwise only the Id is checked, so any object
            // carrying the Id of a member reports true.
            if (item == null) return false;
            return this.mdictionaryid.ContainsKey(item.Id);
        }

        #endregion

        #region InternalSetOwner
		public override void InternalSetOwner(vdBaseObject owner)
        {
            
            // Items are owned by this collection when it has an owner, and lose their owner when
            // it has none.
            base.InternalSetOwner(owner);
            vdBaseObject Owner = owner == null ? null : this;
            foreach (vdLineType item in this)
                item.InternalSetOwner(Owner);
        }
        #endregion

        #region _AddItem
        private bool InternalAddItem(vdLineType value, bool checkExist)
        {
        	// Runs in order: a null guard, a duplicate-Id check that reports through
        	// DublicateItemInCollection, and then, only for a registered document, a
        	// RaiseOnAddItem veto. The item enters the dictionaries and list only after all three
        	// pass.
        	if (value == null) return false;
            if (checkExist && FindItem(value))
            {
                Exceptions.DublicateItemInCollection.Execute(value, Document);
                return false;
            }
            if (Document != null && this.IsDocumentRegister && !Document.RaiseOnAddItem(value)) return false;
            DictAdd(value);
            return this.mList.AddItem(value);
        }
        private bool IsDocumentDefaultTable
        {
            get
            {
                // True only when this instance is the document's own LineTypes table, as opposed
                // to a detached or secondary collection.
                return Document != null && this == Document.LineTypes;
            }
        }
        #endregion

        #region AddItem
        /// <summary>
        /// Adds an item to the specified collection. 
        /// </summary>
        /// <param name="value"> The item to add to the collection </param>
        public void AddItem(vdLineType value)
        {
            // A name match takes precedence over adding. The passed item is never inserted: in the
            // document's own table the existing item takes over its properties and handle, and in
            // every case the existing item is undeleted and the method returns.
            if (value == null) return;
            vdLineType exist = FindName(value.Name);
            if (exist != null)
            {
                if (IsDocumentDefaultTable && exist != value)
                {
                    exist.MatchProperties(value, Document);
                    exist.SetNewHandle(value);
                }
                if (exist.Deleted)
                    exist.Deleted = false;
                return;
            }
            // A rejection by InternalAddItem (null, duplicate Id or document veto) ends the call
            // before owner, document or history are touched.
            if (!InternalAddItem(value, true)) return;
            if (Owner != null)
                value.InternalSetOwner(this);
            // The item's document registration mirrors the collection's: it is registered only if
            // this collection is.
            value.SetDocument(this.Document, !this.IsDocumentRegister);
            if (Document != null)
                value.AddHistoryEx("Deleted", true);
            // The after-add notification fires only for a registered document, matching the
            // pre-add check in InternalAddItem.
            if (Document != null && this.IsDocumentRegister)
                Document.RaiseOnAfterAddItem(value);
        }
        #endregion

        #region Add
        public void Add(object item)
        {
            // Anything that is not a vdLineType becomes null and is ignored by AddItem.
            AddItem(item as vdLineType);
        }
        #endregion
        #region RemoveAll
        /// <summary>
        /// Removes all items from the collection
        /// </summary>
        public void RemoveAll()
        {
            // Items owned by this collection are detached and have their handle value set to 0
            // before the lookups and list are cleared.
            if (mList == null) return;
            foreach (vdLineType item in this)
            {
                if (item.Owner == this)
                {
                    item.InternalSetOwner(null);
                    item.Handle.InternalSetValue(0);
                }
            }
            DictClear();
            mList.RemoveAll();
            // The cached defaults are dropped too, so the next read of Solid or the other default
            // properties rebuilds them through EnsureDefault.
            mSolid = null;
            mByLayer = null;
            mByBlock = null;
            mDPIDash = null;
            mDPIDot = null;
            mDPIDashDot = null;
            mDPIDashDotDot = null;
            mInvisible = null;
        }
        #endregion

        #region Remove
        /// <summary>
        /// Removes the specified linetype
        /// </summary>
        /// <param name="Object">The linetype to remove</param>
        /// <returns>true if it existed and was removed, otherwise false</returns>
        public bool RemoveItem(vdLineType Object)
        {
            // Membership is tested by Id. The dictionaries are updated before the list, and
            // ownership is cleared only when the list removal succeeded and this collection was
            // the owner.
            if (!FindItem(Object)) return false;
            DictRemove(Object);
            bool ret = mList.RemoveItem(Object);
            if (ret && Object.Owner == this)
            {
                Object.InternalSetOwner(null);
            } return ret;
        }
        /// <summary>
        /// Removes a linetype at the specified index
        /// </summary>
        /// <param name="Index">The zero-based index</param>
        public void RemoveAt(int Index)
        {
            // Indexes outside the list throw before anything changes, so the dictionaries never
            // lose an entry for an item still in the list.
            if (!this.mList.IsValidRemoveIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            vdLineType item = this[Index];
            DictRemove(item);
            if (item.Owner == this)
                item.InternalSetOwner(null);
            this.mList.RemoveAt(Index);
        }

        /// <summary>
        /// Only positions change, so the name and Id dictionaries need no update. Example: moving
        /// from 0 to 2 in [A,B,C,D] removes A to get [B,C,D], then inserts it at 2 to get
        /// [B,C,A,D].
        /// </summary>
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to))
                return false;
            vdLineType item = this[from];
            mList.RemoveAt(from);
            mList.InsertAt(to, item);
            return true;
        }
        #endregion
        #region General Functions

        #region ChangeOrder
        /// <summary>
        /// Changes the z-order of the spefied tables.
        /// </summary>
        /// <param name="Object"><see cref="MiviTro.Professional.vdPrimaries.vdLineType"/></param>
        /// <param name="ToBack">If true changes at the begining, else at the end</param>
        public void ChangeOrder(vdLineType Object, bool ToBack)
        {
        	// The position history is recorded before the reorder, with index 0 for a move to the
        	// back and Count - 1 otherwise.
        	ObjectPosition.AddObjectPositionHistory(Object,ToBack ? 0 : this.Count - 1, this);
            this.mList.ChangeOrder(Object, ToBack);
        }
        #endregion

        #region Dictionary
        /// <summary>
        /// Makes a search dictionary. After calling this function the FindItem function will be very fast
        /// </summary>
        public void MakeIndexDictionary()
        {
            // Builds vdArray's own index. It is separate from the name and Id dictionaries of this
            // class, which are always maintained.
            this.mList.MakeIndexDictionary();
        }
        /// <summary>
        /// Clears the search dictionary and the memory allocated
        /// </summary>
        public void ClearIndexDictionary()
        {
            this.mList.ClearIndexDictionary();
        }
        #endregion

        #region swap
        /// <summary>
        /// Swaps the positions of two tables in the list
        /// </summary>
        public bool swap(vdLineType Object1,vdLineType Object2)
        {
            // Delegates entirely to vdArray.Swap. The dictionaries are unaffected because
            // positions are not keyed.
            return this.mList.Swap(Object1,Object2);
        }
        #endregion

        /// <summary>
        /// If it exists returns the existing otherwise it adds it and returns it
        /// </summary>
        /// <param name="obj">Object to add</param>
        /// <returns>Returns the object added</returns>
        public vdLineType InsertCopyOf(vdLineType obj)
        {
            // Matching is by name only. Any existing item of that name, including obj itself, is
            // returned unchanged, and obj's properties are copied only into a newly created item.
            if (obj == null) return null; 
            vdLineType exist = FindName(obj.Name);
            if (exist == obj)
                return exist;
            if (exist != null) return exist;
            // Add creates and inserts a fresh line type, so obj itself never joins this
            // collection.
            exist = Add(obj.Name);
            exist.MatchProperties(obj, Document);
            return exist;
        }

        #region InsertAt
        /// <summary>
        /// Inserts an item to the collection at the specifed index
        /// </summary>
        /// <param name="Index">The zero-based index</param>
        /// <param name="Object">The <see cref=" vdLineType"/></param>
        public void InsertAt(int Index, vdLineType Object)
        {
            // Valid indexes run from 0 to Count inclusive, so inserting at Count appends. An item
            // whose Id is already present is ignored. No name check or document add events happen
            // here, and DictAdd throws if the name is already taken.
            if (!mList.IsValidInsertIndex(Index)) throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            if (this.FindItem(Object)) return;
            DictAdd(Object);
            mList.InsertAt(Index, Object);

            // Owner and document are set after the list insert, as in AddItem, but no history
            // entry is recorded.
            if (Owner != null) Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);

        }
        #endregion
        #region Add

        /// <summary>
        /// Adds an item to the specified collection and returns the added item. 
        /// If exist returns the existing item 
        /// </summary>
        /// <param name="Name"> The name of the new linetype</param>
        /// <returns><see cref="MiviTro.Professional.vdPrimaries.vdLineType"/> A new linetype </returns> 
        public vdLineType Add(string Name)
        {
            // Returns the existing item for a known name. Otherwise the new item carries only its
            // name when handed to AddItem, which then attaches the document.
            vdLineType obj = FindName(Name);
            if (obj != null) return obj;
            obj = new vdLineType();
            obj.Name = Name;
            this.AddItem(obj);
            return obj;
        }
        #endregion

        #region FindName
        /// <summary>
        /// Returns the linetype with the specifed name.
        /// </summary>
        public vdLineType FindName(string Name)
        {
            // Two lookups through the custom comparer. A null name makes Dictionary throw
            // ArgumentNullException.
            if (mdictionary.ContainsKey(Name))
                return mdictionary[Name] as vdLineType;
            return null;
        }
        #endregion
        #region IsDefaultTextStyle
        /// <summary>
        /// Links shape segments to text styles: every segment not flagged Dot that still lacks a
        /// ShapeStyle is matched by looking up a text style whose name is the segment's font file
        /// string. Segments with no match are left as they are. Document must be non-null.
        /// </summary>
        public void UpdateTextStyles()
        {
            foreach (vdLineType lt in this)
            {
                for (int i = 0; i < lt.Segments.Count; i++)
                {
                    LineTypeSegment seg = lt.Segments[i];
                    if (seg.Flag != LineTypeSegment.LineTypeElementType.Dot)
                    {
                        if (seg.ShapeStyle == null)
                        {
                            vdTextstyle txStl = Document.TextStyles.FindName(seg.shapefontfilename);
                            if (txStl != null)
                                seg.ShapeStyle = txStl.GrTextStyle;
                        }
                    }
                }
            }
        }
        #endregion
        #region IsDefault
        /// <summary>
        /// Determins if the name is one of the standard LineType names.
        /// </summary>
        public bool isDefaultLinetype(string name)
        {
            // The comparison is exact and case-sensitive. The 24 accepted names are the same ones
            // InitDefaults creates; SOLID, BYLAYER and the other EnsureDefault names return false.
            // A null name throws NullReferenceException.
            if (name.Equals("CENTER"))
                return true;
            if (name.Equals("DASHDOT"))
                return true;
            if (name.Equals("DASHED"))
                return true;
            if (name.Equals("HIDDEN"))
                return true;
            if (name.Equals("HIDDEN2"))
                return true;
            if (name.Equals("HIDDENX2"))
                return true;
            if (name.Equals("BORDER"))
                return true;
            if (name.Equals("BORDER2"))
                return true;
            if (name.Equals("BORDERX2"))
                return true;
            if (name.Equals("CENTER2"))
                return true;
            if (name.Equals("CENTERX2"))
                return true;
            if (name.Equals("DASHDOT2"))
                return true;
            if (name.Equals("DASHDOTX2"))
                return true;
            if (name.Equals("DASHED2"))
                return true;
            if (name.Equals("DASHEDX2"))
                return true;
            if (name.Equals("DIVIDE"))
                return true;
            if (name.Equals("DIVIDE2"))
                return true;
            if (name.Equals("DIVIDEX2"))
                return true;
            if (name.Equals("DOT"))
                return true;
            if (name.Equals("DOT2"))
                return true;
            if (name.Equals("DOTX2"))
                return true;
            if (name.Equals("PHANTOM"))
                return true;
            if (name.Equals("PHANTOM2"))
                return true;
            if (name.Equals("PHANTOMX2"))
                return true;
            return false;

        }
        #endregion

        #region InitDefaults
        /// <summary>
        /// Adds the standard linetypes that are missing and makes sure that all default linetypes exist.
        /// </summary>
        public void InitDefaults(vdDocument document)
        {
            // The document is set first, as registered, so every AddItem below raises document
            // events and records history. Each standard type is added only when its name is
            // missing, so existing definitions are never overwritten here, unlike in
            // EnsureDefault.
            this.SetDocument(document,false);
            vdLineType item = null;

            if (this.FindName("CENTER") == null)
            {
                // CENTER is 1.25, -0.25, 0.25, -0.25.
                item = new vdLineType();
                item = new vdLineType();
                item.Name = "CENTER";
                item.Comment = "Center ____ _ ____ _ ____ _ ____ _ ____ _ ____";
                item.Segments.AddItem(new LineTypeSegment(1.25));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("DASHDOT") == null)
            {
                item = new vdLineType();
                item.Name = "DASHDOT";
                item.Comment = "Dashdot __ . __ . __ . __ . __ . __ . __ . __";
                // DASHDOT uses 0.5, -0.25, 0, -0.25, whereas the built-in DASHDOT0 uses 0.4, -0.3,
                // 0, -0.3.
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("DASHED") == null)
            {
                item = new vdLineType();
                item.Name = "DASHED";
                item.Comment = "Dashed __ __ __ __ __ __ __ __ __ __ __ __ __ _";
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("HIDDEN") == null)
            {
                item = new vdLineType();
                item.Name = "HIDDEN";
                item.Comment = "Hidden __ __ __ __ __ __ __ __ __ __ __ __ __ __";
                // HIDDEN is 0.25 and -0.125; HIDDEN2 below halves both to 0.125 and -0.0625, and
                // HIDDENX2 doubles them to 0.5 and -0.25.
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("HIDDEN2") == null)
            {

                item = new vdLineType();
                item.Name = "HIDDEN2";
                item.Comment = "Hidden2 _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ ";
                item.Segments.AddItem(new LineTypeSegment(0.125));
                item.Segments.AddItem(new LineTypeSegment(-0.0625));

                this.AddItem(item);
            }

            if (this.FindName("BORDER") == null)
            {
                item = new vdLineType();
                item.Name = "BORDER";
                item.Comment = "Border __ __ . __ __ . __ __ . __ __ . __ __ .";
                // BORDER repeats the 0.5 and -0.25 pair twice, then adds 0 and -0.25, giving six
                // entries.
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("BORDER2") == null)
            {
                item = new vdLineType();
                item.Name = "BORDER2";
                item.Comment = "Border2 __.__.__.__.__.__.__.__.__.__.__.";
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("BORDERX2") == null)
            {
                item = new vdLineType();
                item.Name = "BORDERX2";
                item.Comment = "Borderx2  ____  ____  .  ____  ____  .  ___";
                item.Segments.AddItem(new LineTypeSegment(1.0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(1.0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }

            if (this.FindName("CENTER2") == null)
            {
                item = new vdLineType();
                item.Name = "CENTER2";
                item.Comment = "Center2  ___ _ ___ _ ___ _ ___ _ ___ _ ___";
                item.Segments.AddItem(new LineTypeSegment(0.75));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0.125));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("CENTERX2") == null)
            {
                item = new vdLineType();
                item.Name = "CENTERX2";
                item.Comment = "Centerx2  ________  __  ________  __  _____";
                // CENTERX2 is 2.5, -0.5, 0.5, -0.5, double the CENTER values.
                item.Segments.AddItem(new LineTypeSegment(2.5));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }
            if (this.FindName("DASHDOT2") == null)
            {
                item = new vdLineType();
                item.Name = "DASHDOT2";
                item.Comment = "Dashdot2  _._._._._._._._._._._._._._._.";
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("DASHDOTX2") == null)
            {
                item = new vdLineType();
                item.Name = "DASHDOTX2";
                item.Comment = "Dashdotx2 ____  .  ____  .  ____  .  ___";
                item.Segments.AddItem(new LineTypeSegment(1.0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }
            if (this.FindName("DASHED2") == null)
            {

                item = new vdLineType();
                item.Name = "DASHED2";
                item.Comment = "Dashed2 _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ ";
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("DASHEDX2") == null)
            {
                item = new vdLineType();
                item.Name = "DASHEDX2";
                item.Comment = "Dashedx2 ____  ____  ____  ____  ____  ___";
                item.Segments.AddItem(new LineTypeSegment(1.0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }
            if (this.FindName("DIVIDE") == null)
            {
                item = new vdLineType();
                item.Name = "DIVIDE";
                item.Comment = "Divide ____ . . ____ . . ____ . . ____ . . ____";
                // DIVIDE follows 0.5 and -0.25 with two pairs of 0 and -0.25.
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("DIVIDE2") == null)
            {
                item = new vdLineType();
                item.Name = "DIVIDE2";
                item.Comment = "Divide2 __..__..__..__..__..__..__..__.._";
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("DIVIDEX2") == null)
            {

                item = new vdLineType();
                item.Name = "DIVIDEX2";
                item.Comment = "Dividex2 ________  .  .  ________  .  .  _";
                item.Segments.AddItem(new LineTypeSegment(1.0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }
            if (this.FindName("DOT") == null)
            {
                item = new vdLineType();
                item.Name = "DOT";
                item.Comment = "Dot . . . . . . . . . . . . . . . . . . . . . . . .";
                // DOT is a 0.0 entry and -0.25; DOT2 halves the second to -0.125 and DOTX2 doubles
                // it to -0.5.
                item.Segments.AddItem(new LineTypeSegment(0.0));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("DOT2") == null)
            {
                item = new vdLineType();
                item.Name = "DOT2";
                item.Comment = "Dot2 ........................................";
                item.Segments.AddItem(new LineTypeSegment(0.0));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("DOTX2") == null)
            {
                item = new vdLineType();
                item.Name = "DOTX2";
                item.Comment = "Dotx2 .  .  .  .  .  .  .  .  .  .  .  .  .  .";
                item.Segments.AddItem(new LineTypeSegment(0.0));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }
            if (this.FindName("HIDDENX2") == null)
            {
                item = new vdLineType();
                item.Name = "HIDDENX2";
                item.Comment = "Hiddenx2 ____ ____ ____ ____ ____ ____ ____ ";
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.25));

                this.AddItem(item);
            }
            if (this.FindName("PHANTOM") == null)
            {

                item = new vdLineType();
                item.Name = "PHANTOM";
                item.Comment = "Phantom ______  __  __  ______  __  __  ______ ";
                // PHANTOM is 1.25 and -0.25 followed by two pairs of 0.25 and -0.25.
                item.Segments.AddItem(new LineTypeSegment(1.25));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.25));
                item.Segments.AddItem(new LineTypeSegment(0.25));
                item.Segments.AddItem(new LineTypeSegment(-0.25));


                this.AddItem(item);
            }
            if (this.FindName("PHANTOM2") == null)
            {

                item = new vdLineType();
                item.Name = "PHANTOM2";
                item.Comment = "Phantom2 ___ _ _ ___ _ _ ___ _ _ ___ _ _";
                item.Segments.AddItem(new LineTypeSegment(0.625));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0.125));
                item.Segments.AddItem(new LineTypeSegment(-0.125));
                item.Segments.AddItem(new LineTypeSegment(0.125));
                item.Segments.AddItem(new LineTypeSegment(-0.125));

                this.AddItem(item);
            }
            if (this.FindName("PHANTOMX2") == null)
            {

                item = new vdLineType();
                item.Name = "PHANTOMX2";
                item.Comment = "Phantomx2 ____________    ____    ____   _";
                item.Segments.AddItem(new LineTypeSegment(2.5));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.5));
                item.Segments.AddItem(new LineTypeSegment(0.5));
                item.Segments.AddItem(new LineTypeSegment(-0.5));

                this.AddItem(item);
            }
            // The built-in defaults come after the standard set. Property resolution runs last, so
            // Add(tableName) finds any of these names already present instead of creating empty
            // line types.
            EnsureDefaults();
            this.ResolveProperties();
        }
        /// <summary>
        /// Makes sure that all default linetypes exist in the collection 
        /// </summary>
        public void EnsureDefaults()
        {
            // Repairs or creates each cached default in a fixed order. UpdateTextStyles then
            // relinks shape segments, which needs Document to be set.
            EnsureDefault(ref mSolid, "SOLID");
            EnsureDefault(ref mByLayer, "BYLAYER");
            EnsureDefault(ref mByBlock, "BYBLOCK");
            EnsureDefault(ref mDPIDash, "DASHED0");
            EnsureDefault(ref mDPIDot, "DOT0");
            EnsureDefault(ref mDPIDashDot, "DASHDOT0");
            EnsureDefault(ref mDPIDashDotDot, "DASHDOTDOT0");
            EnsureDefault(ref mInvisible, "INVISIBLE");
            UpdateTextStyles();
        }
        #endregion
        #endregion
        #endregion

        #region internals
        internal void Disconect()
        {
            // Each item is updated before the collection detaches. Ownership is cleared before
            // Dispose, whose RemoveAll step runs only when Owner is null.
            foreach (vdLineType item in this)
                item.Update();
            this.InternalSetOwner(null);
            this.Dispose();
        }
        #endregion

        #region Load function
        /// <summary>
        /// Purge the collection of the linetypes that are not in use in the document
        /// </summary>
        public int Purge()
        {
            // The document decides which line types are unused. Each one returned is deleted
            // without further checks, and the count of deletions is returned. Document must be
            // non-null.
            int cnt = 0;
            vdTableDependeciesArgs args = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.LineTypes);
            this.Document.GetUnUsedTables(args);
            foreach (vdLineType ltpType in args.LineTypes)
            {
                ltpType.InternalDeleteNoCheck();
                cnt++;
            }
            args.Dispose();
            return cnt;
        }

        public bool LoadLinWithDlg(bool redefineIfExist)
        {
            // Cancelling the dialog returns false without touching the collection.
            OpenFileDialog Dlg = new OpenFileDialog();
            Dlg.Filter = "Lin Files(*.lin)|*.lin||";
            if (Dlg.ShowDialog() == DialogResult.OK)
                return Load(Dlg.FileName, redefineIfExist);
            return false;
        }
        /// <summary>
        /// Loads from a file.Only Lin format is supported. Returns true if success.
        /// </summary>
        public bool Load(string Filename, bool redefineIfExist)
        {
            // Fails with false, and without a message, when there is no document. Failures after
            // that point report through RaiseGenericError before returning false.
            if (Document == null) return false;

            if (MiviTro.Serialize.Activator.IsExtensionOf(Filename, ".lin") == false)
            {
                Document.RaiseGenericError("vdLineTypes.Load", "Unsupported File Format");
                return false;
            }

            FileStream stream = null;
            string aFile = Filename;

            // FindFile may resolve the name to a different path, returned in aFile, which is the
            // path actually opened.
            if (!Document.FindFile(Filename, out aFile))
            {
                Document.RaiseGenericError("vdLineTypes.Load", "File not found");
                return false;
            }

            try
            {
                // Any open failure is swallowed and shows up only as a null stream, which returns
                // false.
                stream = File.Open(aFile, FileMode.Open, FileAccess.Read, FileShare.Read);

            }
            catch
            {

            }
            if (stream == null) return false;

            // The stream overload also closes its StreamReader, which closes this stream; the
            // Close that follows is still reached on success.
            bool rt = Load(stream, redefineIfExist);

            stream.Close();
            return rt;
        }
        /// <summary>
        /// Matches FontFile ignoring case against every text style in the document. When nothing
        /// matches, a new style is added to the document's text styles, named with a unique
        /// "RECOVER_" prefix. Returns null only when there is no document.
        /// </summary>
        private vdTextstyle GetTextStyleFromFontFile(string fontfile)
        {
            
            vdDocument document=this.Document;
            if (document == null) return null;
            foreach (vdTextstyle style in document.TextStyles)
            {
                if (String.Compare(style.FontFile, fontfile, true) == 0)
                    return style;
            }
            vdTextstyle newstyle = new vdTextstyle();
                    newstyle.SetUnRegisterDocument(document);
                    newstyle.setDocumentDefaults();
            newstyle.Name = document.TextStyles.getUniqueTableName("RECOVER_");
            newstyle.FontFile = fontfile;
            document.TextStyles.AddItem(newstyle);
            return newstyle;
        }
        /// <summary>
        /// Loads from a stream.Returns true if success.
        /// </summary>
        public bool Load(Stream stream, bool redefineIfExist)
        {


            // Parses line types from a stream and adds or merges them into this collection; both
            // state variables are reset at each name record.
            string Name = "";
            string comment = "";
            if (stream == null) return false;

            string value;

            long size = stream.Length;

            if (Document == null) return false;
            // Code page 28591 is requested. If it is unavailable, an error is raised but reading
            // continues with UTF-8.
            System.Text.Encoding encoding = System.Text.Encoding.UTF8;
            try
            {
                encoding = System.Text.Encoding.GetEncoding(28591);

            }
            catch
            {
                Document.RaiseGenericError("vdLineTypes.Load", "Missing Codepage 28591");
            }
            StreamReader sr = new StreamReader(stream, encoding);
            // Opens an undo group that is closed after the loop, so the whole import is grouped in
            // the undo history.
            Document.UndoHistory.StoreUndoGroup(true);
            RecordLin record = new RecordLin();
            MiviTro.Professional.vdCollections.Record.StatusRead stat = MiviTro.Professional.vdCollections.Record.StatusRead.Empty;
            // Progress is the stream position over its length. A 2048-byte stream read up to
            // position 512 reports 0.25.
            Document.MeterProgress.start("Importing Linetypes", size);
            do
            {
                // The loop expects pairs: a name record, then a data record. A data record that
                // does not follow a name record, or any other status, is skipped by falling
                // through to the next read.
                stat = record.ReadRecord(sr);
                Document.MeterProgress.SetProgressBarPercent(((double)stream.Position) / ((double)size));
                if (stat == MiviTro.Professional.vdCollections.Record.StatusRead.EOF)
                    break;

                if (stat == MiviTro.Professional.vdCollections.Record.StatusRead.NameInfo && record.ValueStr != null)
                {
                    Name = "";
                    comment = "";
                    // The first value is the name and the optional second is the comment, both
                    // trimmed. A blank name skips the record without consuming a data record.
                    Name = record.ValueStr[0].Trim();
                    if (record.ValueStr.Length > 1)
                        comment = record.ValueStr[1].Trim();
                    if (Name == "") continue;
                    // The item is built off to the side, attached to the document only in
                    // unregistered form. It joins the collection only in the merge step at the
                    // end.
                    vdLineType item = new MiviTro.Professional.vdPrimaries.vdLineType();
                    item.SetUnRegisterDocument(Document);
                    item.setDocumentDefaults();
                    item.Name = Name;
                    item.Comment = comment;
                    // The next record is read at once. If it is not a data record with values, the
                    // item built for this name is discarded.
                    stat = record.ReadRecord(sr);

                    Document.MeterProgress.SetProgressBarPercent(((double)stream.Position) / ((double)size));
                    if (stat == MiviTro.Professional.vdCollections.Record.StatusRead.EOF)
                        break;
                    if (stat == MiviTro.Professional.vdCollections.Record.StatusRead.Data && record.ValueStr != null)
                    {
                        for (int i = 0; i < record.ValueStr.Length; i++)
                        {
                            value = record.ValueStr[i].Trim();

                            // Blank values are skipped. Each value becomes one segment, with
                            // ShapeScale defaulting to 1.0 unless an S key overrides it.
                            if (value == "") continue;
                            LineTypeSegment segm = new LineTypeSegment();
                            segm.ShapeScale = 1.0;
                            // A bracketed value is a text or shape element. Its inner text is
                            // split on '#': the first token is the text or shape name, the second
                            // is the font file, and the rest are key=value options. Example: a
                            // bracketed "T" with f.shx, X=0.1 and R=90 gives a TTF_TEXT segment
                            // with text T, offset X 0.1 and rotation 90 degrees converted to
                            // radians.
                            if (value.StartsWith("[") && value.EndsWith("]"))
                            {
                                value = value.Substring(1, value.Length - 2);
                                string[] toks = value.Split(new char[] { '#' });
                                // Fewer than two tokens, or an empty first token, drops the value
                                // with no segment added.
                                if (toks == null || toks.Length < 2 || toks[0].Length == 0)
                                    continue;
                                segm.shapefontfilename = toks[1];
                                // The style is found or created by font file, so every shape
                                // element has a non-null style.
                                segm.ShapeStyle =GetTextStyleFromFontFile(toks[1]).GrTextStyle;

                                // A first token starting with a quote is TrueType text. Quote
                                // characters are trimmed from both ends to get the text.
                                if (toks[0][0] == '"')
                                {
                                    segm.Flag = LineTypeSegment.LineTypeElementType.TTF_TEXT;
                                    segm.ShapeText = toks[0].Trim(new char[] { '"' });
                                }
                                else
                                {
                                    // Otherwise the token is an SHX shape name. If the style
                                    // cannot find a shape number for it, Shapenumber is left
                                    // unset.
                                    segm.Flag = LineTypeSegment.LineTypeElementType.SHX_TEXT;
                                    UInt16 shapenumber;
                                    if (segm.ShapeStyle.FindShxShapeNumber(toks[0].Trim(), out shapenumber))
                                        segm.Shapenumber = shapenumber;
                                }

                                for (int j = 2; j < toks.Length; j++)
                                {
                                    // Keys are upper-cased with the invariant culture, so "s=2"
                                    // and "S=2" match alike. A token without exactly one '=' is
                                    // ignored, and unknown keys are skipped.
                                    string[] keyValue = toks[j].Trim().ToUpper(System.Globalization.CultureInfo.InvariantCulture).Split(new char[] { '=' });
                                    if (keyValue != null && keyValue.Length == 2)
                                    {
                                        double entryValue = 0.0;
                                        try
                                        {
                                            // A number that fails to parse leaves 0.0, so a bad S
                                            // value sets the scale to 0 rather than keeping 1.0.
                                            entryValue = double.Parse(keyValue[1], MiviTro.Serialize.Activator.GetNumberFormat());
                                        }
                                        catch
                                        {
                                        }

                                        if (keyValue[0] == "X")
                                            segm.ShapeOffsetX = entryValue;
                                        else if (keyValue[0] == "Y")
                                            segm.ShapeOffsetY = entryValue;
                                        else if (keyValue[0] == "S")
                                            segm.ShapeScale = entryValue;
                                        else if (keyValue[0] == "R")
                                            segm.ShapeRotation = Globals.DegreesToRadians(entryValue);
                                    }
                                }
                                // When the segment just before is a plain Dot element, the shape
                                // takes over its DashLen and replaces it. Example: values 0.5, a
                                // bracketed shape and -0.2 give two segments: the shape with
                                // DashLen 0.5, then a Dot of -0.2.
                                if (item.Segments.Count > 0)
                                {
                                    LineTypeSegment segm1 = item.Segments[item.Segments.Count - 1];
                                    if (segm1.Flag == LineTypeSegment.LineTypeElementType.Dot)
                                    {
                                        segm.DashLen = segm1.DashLen;
                                        item.Segments.RemoveItem(segm1);
                                    }
                                }
                            }
                            else
                            {
                                // A plain value becomes a Dot element parsed with the serializer's
                                // number format. Unparsable text leaves DashLen as constructed.
                                segm.Flag = LineTypeSegment.LineTypeElementType.Dot;
                                try
                                {
                                    segm.DashLen = Double.Parse(value, MiviTro.Serialize.Activator.GetNumberFormat());
                                }
                                catch
                                {
                                }
                            }
                            // Segments are appended in file order, so the pattern reads left to
                            // right as written.
                            item.Segments.AddItem(segm);

                        }
                        // With redefineIfExist set, an existing pattern of the same name takes the
                        // loaded properties. Without it, the existing pattern is only undeleted,
                        // so the loaded definition is dropped.
                        vdLineType BlikeObj = this.FindName(item.Name);
                        if (BlikeObj != null && redefineIfExist)
                            BlikeObj.MatchProperties(item, Document);
                        else if (BlikeObj == null)
                            this.AddItem(item);
                        else if (BlikeObj.Deleted)
                            BlikeObj.Deleted = false;
                    }
                }
            } while (stat != MiviTro.Professional.vdCollections.Record.StatusRead.EOF);

            // The undo group and progress meter are closed and true is returned whether or not any
            // line type was read.
            Document.UndoHistory.StoreUndoGroup(false);
            Document.MeterProgress.stop();
            sr.Close();
            return true;
        }
        #endregion

        #region vdBaseObject Members
        #region Serialize
        /// <include file='vdObjects/vdBaseObject.xml' path='vdObjects/vdBaseObject/Serialize/*'/>
        public override void Serialize(Serializer serializer)
        {
            // The count of non-deleted items is written before the items themselves, and deleted
            // items are skipped, so the written count matches the items that follow.
            base.Serialize(serializer);
            int i = 0;
            foreach (vdLineType obj in this)
            {
                if (!obj.Deleted)
                    i++;
            }
            serializer.Serialize(i, "_Count");

            foreach (vdLineType item in this)
            {
                if (item.Deleted) continue;
                serializer.Serialize(item, "_Item");
            }
        }
        #endregion
        #region DeSerialize 
        /// <include file='vdObjects/vdBaseObject.xml' path='vdObjects/vdBaseObject/DeSerialize/*'/>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields are handled first. Each "_Item" goes through AddItem, so an incoming
            // item whose name already exists merges instead of duplicating. Any other field is
            // passed on to the list.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "_Item" && value != null)
            {
                this.AddItem((vdLineType)value);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }
        #endregion
        #endregion

        #region IvdLineTypes compatible functions

        /// <summary>
        /// Removes the specified linetype
        /// </summary>
        /// <param name="item">The linetype to remove</param>
        /// <returns>true if it existed and was removed, otherwise false</returns>
        public bool RemoveItem(object item)
        {
            // A non-vdLineType argument becomes null, which FindItem rejects, so the result is
            // false.
            return this.RemoveItem(item as vdLineType);
        }
        /// <summary>
        /// Adds an item to the specified collection
        /// </summary>
        /// <param name="value">The linetype</param>
        public void AddItem(object value)
        {
            // A non-vdLineType value becomes null and is ignored.
            AddItem(value as vdLineType);
        }
        /// <summary>
        /// Returns the valid if the provided item belongs to the collection. 
        /// </summary>
        /// <param name="item">The linetype to find</param>
        /// <returns>true if found, false othewise</returns>
        public bool FindItem(object item)
        {
            // A non-vdLineType argument becomes null and yields false.
            return this.FindItem(item as vdLineType);
        }
        /// <summary>
        /// Exposes the indexer untyped for IvdObjectCollection callers.
        /// </summary>
        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }
        /// <summary>
        /// Returns the real index in the collection.
        /// If the object does not belongs to the collection returns -1
        /// </summary>
        public int GetObjectRealPosition(object item)
        {
            // The position lookup is delegated to vdArray, with the argument cast to vdLineType
            // first.
            return this.mList.GetObjectRealPosition(item as vdLineType);
        }
        /// <summary>
        /// Inserts an item to the collection at the specifed index
        /// </summary>
        /// <param name="index">The zero-based index</param>
        /// <param name="item">The linetype</param>
        public void InsertAt(int index,object item)
        {
            // A non-vdLineType item becomes null before the typed InsertAt runs; the index is
            // still checked first.
            InsertAt(index, item as vdLineType);
        }
#endregion
    }
	#endregion



}

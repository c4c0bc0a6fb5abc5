using MiviTro.Professional;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Generics;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Runtime.InteropServices;
using System.IO;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdCollections
{
	/// <summary>
	/// Collection class of vdBlock objects.
	/// </summary>
    /// <remarks>
    /// Blocks are used in vdFigures.vdInsert objects.
    /// The block entities are represented with the vdPrimaries.vdBlock object.
    /// Use the Add() method or the indexer element with the name of the vdPrimaries.vdBlock object, to retrieve the instance of the vdBlock
    /// object if exist in the collection.
    /// </remarks>
    /// <code lang="CS">
	/// //C#
	/// //Add a block:
    /// MiviTro.Professional.vdPrimaries.vdBlock block = MyAxDocument.Blocks.Add("MyBlockItem");
	/// 
	/// </code>
	/// <code lang="VB">
	/// 'VB.NET
    /// Dim block As vdBlock= MyAxDocument.Blocks.Add("MyBlockItem")
	///  
	/// </code>
	/// <seealso cref="vdPrimaries.vdBlock"/>
	/// <seealso cref="vdObjects.vdTables"/>
	/// <seealso cref="vdFigures.vdInsert"/>
    /// <seealso cref="vdObjects.vdFigure"/>
	/// <seealso cref="vdPrimaries.vdBlock"/>
	    [TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
	    [EditorAttribute(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Collections")]
        [System.Runtime.InteropServices.ComVisibleAttribute(true)]
        [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
        [System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Professional.vdCollections.IvdBlocks))]
        [System.Runtime.InteropServices.GuidAttribute("D0EF0308-41FC-488F-9DA7-B8806AE8C446")]
        public sealed class vdBlocks : vdBaseObject, System.Collections.IEnumerable, Professional.vdCollections.IvdObjectCollection, Professional.vdCollections.IvdObjectCollectionAddItem, Generics.IItemTypeCollection, IvdBlocks, vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, IvdCollectionMove, IvdClearEraseItems
	{
            public const string classname = "vdBlocks";

        /// <summary>
        /// Gets the type of vdBlock class.
        /// </summary>
        [Browsable(false)]
        public System.Type ItemType { get { return typeof(MiviTro.Professional.vdPrimaries.vdBlock); } }

        /// <summary>
        /// Only the name index changes on a rename. The id index is keyed by id, which a rename
        /// does not alter.
        /// </summary>
        internal void DictRename(MiviTro.Professional.vdPrimaries.vdBlock obj, string oldname, string newName)
        {
            mdictionary.Remove(oldname);
            mdictionary.Add(newName, obj);
        }
        
        /// <summary>
        /// Both indexes must stay in step with mList: one key per name and one per id. Callers
        /// check for existing entries first because a duplicate key throws.
        /// </summary>
        private void DictAdd(MiviTro.Professional.vdPrimaries.vdBlock obj)
        {
            mdictionary.Add(obj.Name, obj);
            mdictionaryid.Add(obj.Id, obj);
        }

        private void DictRemove(MiviTro.Professional.vdPrimaries.vdBlock obj)
        {
            mdictionary.Remove(obj.Name);
            mdictionaryid.Remove(obj.Id);
        }

        private void DictClear()
        {
            mdictionary.Clear();
            mdictionaryid.Clear();
        }

        /// <summary>
        /// Name lookups use vdStringEqualityComparer, so names are matched by that comparer's rule
        /// rather than by plain ordinal equality.
        /// </summary>
        private System.Collections.Generic.Dictionary<string, object> mdictionary = new System.Collections.Generic.Dictionary<string, object>(new vdStringEqualityComparer());
        private System.Collections.Generic.Dictionary<int, object> mdictionaryid = new System.Collections.Generic.Dictionary<int, object>();

        /// <summary>
        /// Holds property assignments that need a block by name. They are applied by
        /// ResolveProperties once the table is ready.
        /// </summary>
        private vdArray<resolveproperty> resolvelist = new vdArray<resolveproperty>();

        public void AddResolveProperty(object _ObjectOfProperty, string _PropertyName, string _TableName)
        {
            resolvelist.AddItem(new resolveproperty(_ObjectOfProperty, _PropertyName, _TableName));
        }

        public void ResolveProperties()
        {
            foreach (resolveproperty item in resolvelist)
            {
                // The property is found by reflection on the object's runtime type. A name that
                // does not exist is skipped silently.
                System.Reflection.PropertyInfo p = item.ObjectOfProperty.GetType().GetProperty(item.PropertyName);
                if (p == null) continue;
                string tname = item.TableName;
                // A table name that is not valid is replaced with a new unique name, so a block is
                // always created for it.
                if (!MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(tname))
                    tname = getUniqueTableName("VdrawFix_");
                try
                {
                    // Add returns the existing block with this name or creates one. A failing
                    // setter is only logged to the console.
                    p.SetValue(item.ObjectOfProperty, Add(tname), null);
                }
                catch (Exception)
                {
                    System.Console.WriteLine("Wrong resolving property");
                }
            }
            // The list is emptied after one pass, so each request is applied only once.
            resolvelist.RemoveAll();
        }

        public string getUniqueTableName(string prefix)
        {
            // The GUID is fixed for the call and only the counter changes. For example, the prefix
            // "VdrawFix_" gives "VdrawFix_1_<guid>", then "VdrawFix_2_<guid>", until a name is
            // free.
            string guid = System.Guid.NewGuid().ToString();
            int counter = 0;
            string tableName;
            do
            {
                counter++;
                tableName = prefix + counter.ToString() + "_" + guid;
            } while (this.FindName(tableName) != null);

            return tableName;
        }

        /// <summary>
        /// Gets not deleted items (Blocks) and visible on Forms.
        /// </summary>
        public Array GetNotDeletedItemsAndVisibleOnForms()
        {
            // Two passes: the first counts matches so the array is created at its exact size, and
            // the second fills it.
            int count = 0;
            foreach (vdBlock item in this)
            {
                if (item.Deleted == false && item.VisibleOnForms == true)
                    count++;
            }

            vdBlock[] items = new vdBlock[count];
            count = 0;
            foreach (vdBlock item in this)
            {
                if (item.Deleted == false && item.VisibleOnForms == true)
                {
                    items.SetValue(item, count);
                    count++;
                }
            }

            // The sort uses vdBlock's own comparison.
            Array.Sort(items);
            return items;
        }

        /// <summary>
        /// Gets not deleted items (Blocks).
        /// </summary>
        public Array GetNotDeletedItems()
        {
            int count = 0;
            foreach (object item in this)
            {
                if (((vdBlock)item).Deleted == false)
                    count++;
            }

            vdBlock[] items = new vdBlock[count];
            count = 0;
            foreach (vdBlock item in this)
            {
                if (item.Deleted == false)
                {
                    items.SetValue(item, count);
                    count++;
                }
            }

            return items;
        }
		#region vdBlocks Implementation

        public MiviTro.Professional.vdPrimaries.vdBlock VDDIM_DEFAULT
        {
            get
            {
                EnsureDefault(ref mVDDIM_DEFAULT, "VDDIM_DEFAULT");
                return mVDDIM_DEFAULT;
            }
        }
        private MiviTro.Professional.vdPrimaries.vdBlock mVDDIM_DEFAULT = null;

        public MiviTro.Professional.vdPrimaries.vdBlock VDDIM_NONE
        {
            get
            {
                EnsureDefault(ref mVDDIM_NONE, "VDDIM_NONE");
                return mVDDIM_NONE;
            }
        }
        private MiviTro.Professional.vdPrimaries.vdBlock mVDDIM_NONE = null;

        public bool IsDefault(vdPrimary obj)
        {
            // Compares references with the cached fields. Those fields are filled only by
            // EnsureDefault.
            return obj == mVDDIM_DEFAULT || obj == mVDDIM_NONE;
        }

        /// <summary>
        /// Makes sure the cached default block is in this collection and not deleted. If the cached
        /// block is still owned here, it is only undeleted. If it is null or no longer indexed by
        /// id, a block with the same name is reused. Only when no such block exists is a new one
        /// built and added.
        /// </summary>
        private void  EnsureDefault(ref vdPrimaries.vdBlock item, string name)
        {
            //this code means that the default is indeed from the table and owned and maintained by the table. 
            //any problem then is considered as abnormal use of the table, as if some one might to del or add repeatedly the table object
            //if so return the default table item is indeed ok
            if (item != null && item.Owner == this)
            {
                if (item.Deleted)
                    item.Deleted = false;
                return;
            }

            //if item is not null then means that the item was the default item, it's no longer maintained by the table, so we have to restore it.......
            if( item == null || FindItem(item) == false) 
            {
                MiviTro.Professional.vdPrimaries.vdBlock tmp = this.FindName(name); //if exist use it
                if (tmp != null)
                {
                    item = tmp;
                    if (string.Compare(name, "VDDIM_DEFAULT", true) == 0)
                    {
                        // A reused VDDIM_DEFAULT gets the same ExcludeFromList flag on its
                        // entities that a newly built one gets on its polyhatch.
                        foreach (vdFigure item2 in item.Entities) item2.Draw3DFlag = Render.Draw3DFlagEnum.ExcludeFromList;
                    }
                }
                else //else create one..
                {

                    item = new vdPrimaries.vdBlock();
                    item.SetUnRegisterDocument(this.Document);
                    item.setDocumentDefaults();
                    item.Name = name;
                    if (string.Compare(name, "VDDIM_DEFAULT", true) == 0)
                    {
                        // The arrow is a closed triangle with its tip at the origin and its base
                        // at x = -1, spanning y from -0.1665 to 0.1665. That makes it 1 unit long
                        // and 0.333 units wide, and it points along +x.
                        vdPolyhatch polyhatch = vdPolyhatch.CreateHatchedPolyline(
                        new MiviTro.Geometry.Vertexes { new MiviTro.Geometry.Vertex(0, 0, 0), new MiviTro.Geometry.Vertex(-1, -.1665, 0), new MiviTro.Geometry.Vertex(-1, .1665, 0), new MiviTro.Geometry.Vertex(0, 0, 0) });
                        polyhatch.SetUnRegisterDocument(this.Document);
                        polyhatch.setDocumentDefaults();
                        // Pen colour, line weight and fill colour are all ByBlock, so the arrow
                        // takes these from the dimension that inserts it. A pen width of 0 leaves
                        // the width unset.
                        polyhatch.PenColor.ByBlock = true;
                        polyhatch.PenWidth = 0;
                        polyhatch.LineWeight = Professional.Constants.VdConstLineWeight.LW_BYBLOCK;
                        polyhatch.HatchProperties = new vdHatchProperties(Constants.VdConstFill.VdFillModeSolid);
                        polyhatch.HatchProperties.FillColor.ByBlock = true;
                        polyhatch.Draw3DFlag = Render.Draw3DFlagEnum.ExcludeFromList;
                        item.Entities.AddItem(polyhatch);

                    }
                    else if (string.Compare(name, "VDDIM_NONE", true) == 0)
                    {

                    }
                    // AddItem indexes the new block by name and id and registers it with the
                    // document.
                    AddItem(item);
                }
            }

            // Reached after a reuse or rebuild. The default must never stay deleted.
            if (item.Deleted) //if item was deleted , restore it now!
                item.Deleted = false;
        }

		/// <summary>
		/// to display the total doc items in numeric format
		/// </summary>
		public override string ToString()
		{
			int cnt = 0;
            // Counts only blocks that are visible on forms and not deleted.
            foreach(vdBlock def in this)
            {
                if( !(def.VisibleOnForms) || (def.Deleted)) continue;
                ++cnt;
            }
			return cnt.ToString() + " Items";
		}

        internal override bool SetDocument(vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            // The count is read once before the loop.
            for (int i = 0, count = Count; i < count; i++)
                this[i].SetDocument(document, isDocumentUnregister);
            return true;
        }
		#endregion vdBlocks Implementation

		#region ICollection and IList Implementation
		private MiviTro.Generics.vdArray<MiviTro.Professional.vdPrimaries.vdBlock> mList = new MiviTro.Generics.vdArray<MiviTro.Professional.vdPrimaries.vdBlock>();

        /// <summary>
        /// Advanced property that returns the internal list position.
        /// </summary>
        public Generics.IListPosition ListPosition { get { return mList; }  }
		
        public IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        /// <summary>
        /// Gets the vdPrimaries.vdBlock object indexed in the collection
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdBlock this[int index] { get { return mList[index]; } }

        /// <summary>
        /// Gets the last vdPrimaries.vdBlock object added to the collection.
        /// </summary>
        /// <returns>The vdPrimaries.vdBlock</returns>
        [Browsable(false)]
        public MiviTro.Professional.vdPrimaries.vdBlock Last
        {
            get
            {
                if (Count == 0) return null;
                return this[Count - 1];
            }
        }

        /// <summary>
        /// Retrieves the number of items.
        /// </summary>
        public int Count { get { return mList.Count; } }


        /// <summary>
        /// Sets the owner of the collection.
        /// </summary>
        /// <param name="owner">Null to reset the owner</param>
        public override void InternalSetOwner(MiviTro.Professional.vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Items are owned by this collection only while the collection itself has an owner.
            // Clearing the owner clears theirs too.
            vdObjects.vdBaseObject _itemowner = owner == null ? null : this;
            foreach (vdObjects.vdBaseObject item in this)
                item.InternalSetOwner(_itemowner);
        }
       
        /// <summary>
        /// Determines whether an element is in the collection.
        /// </summary>
        public bool FindItem(MiviTro.Professional.vdPrimaries.vdBlock item)
        {
            if (item == null) return false;
            // Membership is tested by id, not by name or reference.
            return this.mdictionaryid.ContainsKey(item.Id);
        }

        /// <summary>
        /// Adds an item to the end of the collection.
        /// </summary>
        private bool InternalAddItem(MiviTro.Professional.vdPrimaries.vdBlock value,bool checkExist)
        {
            if (value == null) return false;
            // Blocks owned by a dimension are left out here. Their existence is checked when they
            // are registered on the document.
            if (value.Owner is vdDimension) return false;// cause when register on Document our collection will check for existens....
            // A duplicate is detected by id only. It is reported through DublicateItemInCollection
            // and not added.
            if (checkExist && FindItem(value)) {DublicateItemInCollection.Execute(value, this.Document); return false;}
            // A registered document can veto the add through its add event.
            if (Document != null && IsDocumentRegister && !Document.RaiseOnAddItem(value)) return false;
            // The dictionaries are filled before the list. Dictionary.Add throws ArgumentException
            // on an existing name or id, and that leaves the list unchanged.
            this.DictAdd(value);
            return this.mList.AddItem(value);
        }

        private bool IsDocumentDefaultTable { get { return Document != null && this == Document.Blocks;  } }

        /// <summary>
        /// Adds an item to the end of the collection. 
        /// By default an existing item with the same name it will be removed.
        /// </summary>
        /// <param name="value">vdPrimaries.vdBlock item</param>
        public void AddItem(MiviTro.Professional.vdPrimaries.vdBlock value)
        {
            AddItem(value,true);
        }

        /// <summary>
        /// Adds an item to the end of the collection. 
        /// The flag RemoveExistingItemsIfExist remove the existing block entities if a block with the same name exist.
        /// </summary>
        /// <param name="value">vdPrimaries.vdBlock item</param>
        /// <param name="RemoveExistingItemsIfExist">If true remove existing block entities.</param>
        public void AddItem(MiviTro.Professional.vdPrimaries.vdBlock value, bool RemoveExistingItemsIfExist)
        {
            if (value == null) return;
            vdBlock ext = this.FindName(value.Name);

            // A block with the same name exists. On the document's main table a different instance
            // with the same name is merged into the existing block, and no second block is added.
            if (ext != null)
            {
                // if from doc table add, then we want to clear entities per merge request
                if (IsDocumentDefaultTable && ext != value)
                {
                    // If the properties other than the entities do not match, the new block is
                    // ignored entirely.
                    if (!ext.MatchPropertiesWithoutEntities(value, Document)) return;
                    if (!ext.IsXref)
                    {
                        if (RemoveExistingItemsIfExist)
                        {
                            ext.Entities.RemoveAll();
                        }
                        // Each entity is detached from its old owner before it is added to the
                        // existing block.
                        foreach (vdFigure item in value.Entities) { item.InternalSetOwner(null); ext.Entities.AddItem(item); }
                    }
                    ext.SetNewHandle(value);
                }

                // Adding a block whose name matches a deleted one brings the deleted one back.
                if (ext.Deleted) ext.Deleted = false;
                return;
            }

            if (InternalAddItem(value,true) == false) return;
            // The block is owned by the collection only when the collection has an owner. It is
            // attached to the document as registered or unregistered to match the collection.
            if (Owner != null) value.InternalSetOwner(this);
            value.SetDocument(Document, !IsDocumentRegister);
            // Records the Deleted state in the undo history, so undo can remove the block again.
            if (Document != null) value.AddHistoryEx("Deleted",true);
            if (Document != null && IsDocumentRegister) Document.RaiseOnAfterAddItem(value);
        }

		/// <summary>
		/// Adds an item to the end of the collection.
		/// </summary>
		public void Add(object item) 
		{ 
			AddItem(item as MiviTro.Professional.vdPrimaries.vdBlock);
		}


		/// <summary>
		/// Removes all elements from the collection.
		/// </summary>
		public void RemoveAll()
		{
			if (mList==null) return;
			foreach(MiviTro.Professional.vdPrimaries.vdBlock item in this)
			{
                // Only blocks owned by this collection are detached, and their handles are reset
                // to 0.
                if (item.Owner == this)
                {
                    item.InternalSetOwner(null);
                    item.Handle.InternalSetValue(0);
                }
			}
			this.DictClear();
			this.mList.RemoveAll();
            // The cached defaults are cleared so the next EnsureDefault rebuilds or refetches
            // them.
            mVDDIM_DEFAULT = null;
            mVDDIM_NONE = null;
		}

        /// <summary>
        /// Removes the specified item from the collection.
        /// </summary>
		public bool RemoveItem(MiviTro.Professional.vdPrimaries.vdBlock Object)
		{
            if (FindItem(Object) == false) return false;
            DictRemove(Object);
            bool ret = mList.RemoveItem(Object);
            // Ownership is cleared only if the block was owned here and was actually removed from
            // the list.
            if (ret && Object.Owner == this) Object.InternalSetOwner(null);
            return ret;
		}

        /// <summary>
        /// Removes the item at the specified index.
        /// </summary>
		public void RemoveAt(int Index)
		{
			if (!this.mList.IsValidRemoveIndex(Index))
            {
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
			vdBlock obj = this[Index];
			this.DictRemove(obj);
            if (obj.Owner == this) obj.InternalSetOwner(null);
			this.mList.RemoveAt(Index);
		}

		/// <summary>
		/// Inserts an item to the collection at the specified index.
		/// <para>Remark The specified item is not added if already exist another item with the same name ,Blocks can have only unique names).</para>
		/// </summary>
		public void InsertAt(int Index, MiviTro.Professional.vdPrimaries.vdBlock Object)
        {
			if (!this.mList.IsValidInsertIndex(Index))
            {
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            // Both the id and the name are checked here, so DictAdd does not meet a duplicate key.
            if (FindItem(Object) || FindName(Object.Name) != null) return;
            this.DictAdd(Object);
			this.mList.InsertAt(Index ,Object);
            if (Owner != null) Object.InternalSetOwner(this);
			Object.SetDocument(Document, !IsDocumentRegister);
		}

        /// <summary>
        /// Reorders without recording undo. ObjectPosition uses it to replay a stored position.
        /// </summary>
        bool Professional.vdCollections.IvdCollectionMove.Move(int from, int to)
        {
            if (!this.mList.IsValidIndex(from) || !this.mList.IsValidIndex(to)) return false;
            vdPrimaries.vdBlock item = this[from];
            this.mList.RemoveAt(from);
            this.mList.InsertAt(to, item);
            return true;
        }

        /// <summary>
        /// Changes the order of the specified item in the collection.
        /// </summary>
        public void ChangeOrder(MiviTro.Professional.vdPrimaries.vdBlock Object, bool ToBack)
        {
            // The position before the move is stored in the undo history first. Sending to the
            // back means index 0, otherwise the last index.
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : Count - 1, this);
            mList.ChangeOrder(Object, ToBack);
        }

        /// <summary>
        /// Creates an temorary dictionary that index each object from the list,and the returns the index of the object ,
        /// instead of seraching all the objects using a for loop.
        /// <para>
        /// Use the transaction function to do multiple searches.
        /// </para>
        /// </summary>
        public void MakeIndexDictionary()
        {
            mList.MakeIndexDictionary();
        }

        /// <summary>
        /// Clears the index dictionary of the list
        /// </summary>
        public void ClearIndexDictionary()
        {
            mList.ClearIndexDictionary();
        }

         /// <summary>
         /// Swaps two objects in the collection
         /// <para>Caution in a foreach loop may cause unexpected results.</para>
         /// </summary>
        public bool swap(MiviTro.Professional.vdPrimaries.vdBlock Object1, MiviTro.Professional.vdPrimaries.vdBlock Object2)
        {
            return this.mList.Swap(Object1, Object2);
        }

		#endregion ICollection and IList Implementation

		#region vdBlocks Specific Methods

        /// <summary>
        /// Cliene the specified vdBlock if doesnt exist with the same name and add the cloned object in the collection.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdBlock InsertCopyOf(MiviTro.Professional.vdPrimaries.vdBlock obj)
        {
            if (obj == null) return null;
            vdBlock tmp = FindName(obj.Name);
            // An existing block with the same name is returned unchanged and is not updated from
            // obj.
            if (tmp == obj) return tmp;

            if (tmp != null) return tmp; //assume same settings....

            tmp = this.Add(obj.Name);//add a new one...
            tmp.MatchProperties(obj, this.Document);

            return tmp;
        }

        /// <summary>
        /// Adds a vdBlock to the collection.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdBlock Add( string Name)
		{
            // Names are unique, so asking for an existing name returns that block.
            vdBlock item = this.FindName(Name);
            if (item != null) return item;

			item = new MiviTro.Professional.vdPrimaries.vdBlock();
            item.Name = Name;
            AddItem(item);
            return item;
		}

        /// <summary>
        /// Finds a vdBlock with the specified name.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdBlock FindName(string Name)
        {
           if(Name==null) return null;
           if (this.mdictionary.ContainsKey(Name))
               return this.mdictionary[Name] as MiviTro.Professional.vdPrimaries.vdBlock;
           return null;
        }

        /// <summary>
        /// Adds a new vdBlock from the specified .vdml file.
        /// <para>An existing block may be redefined.</para>
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdBlock AddFromFile(string FileName, bool redefine)
        {
            return AddFromFile(FileName, redefine ?  vdDocument.MergeTablesFlags.Redefine : vdDocument.MergeTablesFlags.KeepExisting);
        }



        public MiviTro.Professional.vdPrimaries.vdBlock AddFromFile(string FileName, vdDocument.MergeTablesFlags mergeflags)
        {
            string blockname = vdGlobals.GetFileNameWithoutExtension(FileName);
            return AddFromFile(blockname, FileName, mergeflags);
        }

        public vdBlock AddFromFile(string blockname, string FileName, vdDocument.MergeTablesFlags mergeflags)
        {
            vdBlock tmp = FindName(blockname);
            // Merge flags of 0 mean no redefinition, so an existing block is only undeleted and
            // returned.
            if ((tmp != null) && (mergeflags == 0))
            {
                tmp.Deleted = false;
                return tmp;
            }

            // The file's directory is added to the support path for the duration of the load, so
            // files it references next to it can be found. The original path is restored
            // afterwards.
            string tempPath = Document.SupportPath;
            Document.SupportPath = Document.SupportPath + ";" + MiviTro.Professional.Utilities.vdGlobals.GetDirectoryName(FileName);
            MiviTro.Professional.vdObjects.vdDocument doc = new vdObjects.vdDocument(true);
            doc.Openflags = doc.Openflags | Document.TopMostDocumet.Openflags;
            doc.InternalSetOwner(Document);
            doc.SetDocument(Document, false);
            bool done = doc.Open(FileName);
            try
            {
                // An import error is reported and not thrown. tmp then keeps its earlier value,
                // which is null or the existing block with this name.
                if (done) tmp = this.AddFromDocument(blockname, doc, mergeflags);
            }
            catch (Exception ex)
            {
                Document.RaiseGenericError("AddFromFile", ex.Message);
            }
            

            Document.SupportPath = tempPath;
            doc.InternalSetOwner(null);
            doc.Dispose();
            return tmp;
        }

        /// <summary>
        /// Adds a new vdBlock from closing the specified vdDocument document.
        /// <para>An existing block may be redefined.</para>
        /// </summary>
        public vdBlock AddFromDocument(string BlockName, vdDocument document, bool redefine)
        {
            return AddFromDocument(BlockName, document, redefine ? vdDocument.MergeTablesFlags.Redefine : vdDocument.MergeTablesFlags.KeepExisting);
        }

        public vdPrimaries.vdBlock AddFromDocument(string BlockName, vdDocument document, vdDocument.MergeTablesFlags mergeflags)
        {

            vdPrimaries.vdBlock elem = document.Blocks.FindName(BlockName);
            vdPrimaries.vdBlock thisElem = FindName(BlockName);
           

            if ((thisElem != null) && (mergeflags == 0))
            {
                thisElem.Deleted = false;
                return thisElem;
            }

            // The import runs inside two undo groups. The group on the source document records the
            // renames and merges made there, and it is undone at the end so the source returns to
            // its prior state. The group on this document wraps the whole import as one undoable
            // step.
            Document.UndoHistory.StoreUndoGroup(true);
            document.UndoHistory.PushEnable(true);
            document.UndoHistory.StoreUndoGroup(true);

            if (thisElem != null) thisElem.Deleted = false;
            vdTableDependeciesArgs tabledependecies = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);
            document.Model.Entities.GetTableDependecies(tabledependecies);
            // If the source model already references a block with this name, the source block gets
            // a GUID suffix so the import does not collide with it.
            if (tabledependecies.Blocks.FindItem(elem))
            {
                Document.RaiseGenericError("AddFromDocument", "Block with the same name already exist in the source document. The block will be renamed during the import process to avoid the conflict. Original name was:" + elem.Name);
                elem.Name = elem.Name + "_" + MiviTro.Serialize.Activator.EncodeGuid(System.Guid.NewGuid());
            }

            if (thisElem == null)
            {
                // An empty name gives a block that is created for this document but is not added
                // to the collection.
                if (BlockName == "")
                    thisElem = new vdBlock(this.Document);
                else
                    thisElem = this.Add(BlockName);
            }

            // Tables are merged before the entities are copied, so the copies can refer to layers,
            // styles and blocks that already exist here.
            Document.PureMergeTables(tabledependecies, document, mergeflags);

            if (!thisElem.IsXref)
            {
                thisElem.InsUnits = document.InsUnits;
                vdEntities entities = new vdEntities();
                // The copied entities are collected in a new list. Entities already copied as
                // references of earlier ones are skipped, so none is copied twice.
                ResolveReferenceObjects entfinder = new ResolveReferenceObjects(entities, document.Model.Entities, 0);
                Document.MeterProgress.start("Creating Block", document.Model.Entities.Count);
                foreach (vdFigure entity in document.Model.Entities)
                {
                    Document.MeterProgress.Progress();
                    if (entfinder.GetNewAddedOfItem(entity) == null) entfinder.AddReference(entity, false, false);

                }
                Document.MeterProgress.stop();
                Matrix trans_mat = new Matrix();
                // The matrix moves the source base point to the origin and scales by the unit
                // factor between the source and this document. The block origin is then set to
                // (0,0,0) to match.
                trans_mat.TranslateMatrix(new gPoint() - document.BasePoint);
                double insScale = Document.getInsUnitScale(document.InsUnits);
                trans_mat.ScaleMatrix(insScale, insScale, insScale);
                // The limit is doubled because the meter advances once per entity in each of the
                // next two loops.
                Document.MeterProgress.start("Finishing Block", entities.Count * 2);
                foreach (vdFigure entity in entities)
                {
                    Document.MeterProgress.Progress();
                    entity.Transformby(trans_mat);
                }
                thisElem.Origin = new gPoint();

                // Existing entities are erased, not kept, so a redefined block holds only the
                // imported geometry.
                thisElem.Entities.EraseAll();
                foreach (vdFigure entity in entities)
                {
                    Document.MeterProgress.Progress();
                    thisElem.Entities.AddItem(entity);
                }
                Document.MeterProgress.stop();

            }

             document.UndoHistory.StoreUndoGroup(false);
            // Undoing the source group reverts the changes made to the source document during the
            // import. The copied entities already belong to this block.
            document.UndoHistory.Undo();

            document.UndoHistory.PopEnable();
            Document.UndoHistory.StoreUndoGroup(false);

            tabledependecies.Dispose();
            return thisElem;
        }
        

        /// <summary>
        /// Adds vdBlock from a memory stream containing a saved .vdml file.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdBlock AddFromStream(String BlockName, MemoryStream stream)
        {
            return AddFromStream(BlockName, stream, false);
        }


        /// <summary>
        /// Adds a vdBlock from a memory stream containing a saved .vdml file.
        /// </summary>
        /// <param name="BlockName">The block name</param>
        /// <param name="stream">The memorystream</param>
        /// <param name="iscompressed">
        /// If the stream is compressed with gz zipped compressed.
        /// <para>You can optained that by calling this method: AddFromStreamEx(....MergeTablesFlags.Redefine)</para></param>
        /// <returns></returns>
        public MiviTro.Professional.vdPrimaries.vdBlock AddFromStream(String BlockName, MemoryStream stream, bool iscompressed)
        {
            return AddFromStreamEx(BlockName, stream, iscompressed, vdDocument.MergeTablesFlags.Redefine);
        }
        /// <summary>
        /// Adds a vdBlock from memorystream containing a saved .vdml file.
        /// </summary>
        /// <param name="BlockName">The block name.</param>
        /// <param name="stream">The memorystream.</param>
        /// <param name="iscompressed">If the stream is compressed with gz (gzip) compression.</param>
        /// <param name="mergeflags">The argument mergeflags.</param>
        /// <returns></returns>
        public MiviTro.Professional.vdPrimaries.vdBlock AddFromStreamEx(String BlockName, MemoryStream stream, bool iscompressed , vdDocument.MergeTablesFlags mergeflags)
        {
            if (Document == null) return null;
            // to make sure we get a new one even though hash table will try to return the same and use the other one ...
            String UniqueBockName = BlockName + Document.CreateNewHandle();
            
            if (stream == null) return null;

            // start a new mini document...
            vdDocument doc = new vdDocument(true);
            doc.Openflags = doc.Openflags | Document.TopMostDocumet.Openflags;
            doc.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
            doc.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
            doc.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
            // Progress from the temporary document is forwarded to this document only while it
            // loads. The handlers are detached before the import runs.
            bool done = doc.LoadFromMemory(stream, iscompressed);
            doc.OnProgress -= new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
            doc.OnProgressStart -= new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
            doc.OnProgressStop -= new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
            // if document load failed
            if (!done) 
            {
                doc.Dispose();
                return null;
            }

            // The result is always added to Document.Blocks, even when this instance is a
            // different collection.
            vdBlock block = Document.Blocks.AddFromDocument(UniqueBockName, doc , mergeflags);

            doc.Dispose();

            if (block == null) return null;

            return block;
        }

        /// <summary>
        /// Adds a vdBlock from memorystream containing a saved file in any format (dwg,dxf).
        /// </summary>
        /// <param name="BlockName">The block name.</param>
        /// <param name="stream">The memorystream.</param>
        /// <param name="fileTypeExtension">The format (*.dwg, *.dxf,*.vdml)</param>
        /// <param name="mergeflags">The argument mergeflags.</param>
        public MiviTro.Professional.vdPrimaries.vdBlock AddFromStreamEx(String BlockName, MemoryStream stream,string fileTypeExtension, vdDocument.MergeTablesFlags mergeflags)
        {
            if (Document == null) return null;

            if (stream == null) return null;

            // start a new mini document...
            vdDocument doc = new vdDocument(true);
            doc.Openflags = doc.Openflags | Document.TopMostDocumet.Openflags;
            doc.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
            doc.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
            doc.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
            bool done = doc.LoadFromStream(stream, fileTypeExtension);
            doc.OnProgress -= new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
            doc.OnProgressStart -= new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
            doc.OnProgressStop -= new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
            // if document load failed
            if (!done)
            {
                doc.Dispose();
                return null;
            }

            vdBlock block = Document.Blocks.AddFromDocument(BlockName , doc, mergeflags);

            doc.Dispose();

            if (block == null) return null;

            return block;
        }

        private void doc_OnProgress(object sender, long percent, string jobDescription)
        {
            Document.RaiseProgress(percent, jobDescription);
        }

        private void doc_OnProgressStop(object sender, string jobDescription)
        {
            Document.RaiseProgressStop(jobDescription);
        }

        private void doc_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            Document.RaiseProgressStart(jobDescription, meterLimit);
        }

        

        #endregion vdBlocks Specific Methods

        #region IBaseObject Members

        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize (serializer);
            int count = 0;
            // The count is written before the items. Deleted blocks are skipped in both passes, so
            // the count always matches the number of items written.
            foreach (vdPrimary item in this)		if (!item.Deleted) count++;
            serializer.Serialize(count, "_Count");
            foreach (vdPrimary item in this)
                if (!item.Deleted)  
                    serializer.Serialize(item, "_Item");
        }

        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))   return true;
            if (fieldname == "_Item" && value != null)
            {
                // Loaded blocks go through AddItem, so the name and id indexes are rebuilt.
                AddItem((MiviTro.Professional.vdPrimaries.vdBlock)value);
                return true;
            }
            // Fields not handled above are passed to the list.
            return mList.DeSerialize(deserializer, fieldname, value);
        }
        #endregion

        #region IvdReferenceCollection Members

        /// <see cref="vdBlocks.RemoveItem(Object item)"/>.
        public bool RemoveItem(object item) { return RemoveItem(item as MiviTro.Professional.vdPrimaries.vdBlock); }
        /// <see cref="vdBlocks.AddItem(Object obj)"/>.
        public void AddItem(object value) { AddItem(value as MiviTro.Professional.vdPrimaries.vdBlock); }

        /// <see cref="vdBlocks.FindItem(Object item)"/>.
        public bool FindItem(object item) { return FindItem(item as MiviTro.Professional.vdPrimaries.vdBlock); }

        #endregion

         #region IvdObjectCollection Members

         /// <summary>
         /// Use this method to retieve item from the collection.
         /// <para>Using this method we avoid the need of casting (boxing) because the MiviTro.Professional.vdCollections.IvdObjectCollection is a non-generic interface</para>
         /// </summary>
         /// <param name="Index"></param>
         /// <returns></returns>
         object IvdObjectCollection.Item(int Index)
         {
             return this[Index];
         }

         /// <summary>
         /// Implements the <see cref="MiviTro.Professional.vdCollections.IvdObjectCollection.GetObjectRealPosition"/> method
         /// </summary>
         public int GetObjectRealPosition(object item)
         {
             return mList.GetObjectRealPosition(item as vdBlock);
         }

        /// <see cref="MiviTro.Professional.vdCollections.IvdObjectCollection.InsertAt"/>.
        public void InsertAt(int index, object item) { InsertAt(index, item as vdBlock); }

       #endregion

         void IvdClearEraseItems.ClearEraseItems()
         {
             // Non-deleted blocks are collected first, and then both indexes and the list are
             // rebuilt from them. Deleted blocks owned here lose their owner.
             var newList = new vdArray<vdBlock>();
             foreach (vdBlock item in this)
             {
                 if (item.Deleted)
                 {
                     if (item.Owner == this)
                         item.InternalSetOwner(null);
                 }
                 else newList.AddItem(item);
             }
             this.DictClear();
             this.mList.RemoveAll();

             // The duplicate check is skipped because the blocks were already unique in the old
             // list.
             foreach (vdBlock item in newList) InternalAddItem(item,false);
         }

        internal void Disconect()
        {
            this.InternalSetOwner(null);
            this.Dispose();
        }

        public override void Dispose()
        {
            base.Dispose();
            // Items are cleared only for a collection without an owner. Disconect clears the owner
            // first for this reason.
            if (Owner != null) return;
            RemoveAll();
        }

        public int  Purge()
        {
            int cnt = 0;
            vdTableDependeciesArgs args = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Blocks);
            Document.GetUnUsedTables(args);
            // Every block reported as unused is deleted, and the return value counts them.
            foreach (vdPrimary block in args.Blocks){block.InternalDeleteNoCheck(); cnt++;}
            args.Dispose();
            return cnt;
        }

        public void InitDefaults(vdDocument document)
        {
            // The order matters. The document is set first, then the defaults, and the pending
            // properties last, because they add blocks through Add.
            this.SetDocument(document, false);
            this.EnsureDefaults();
            this.ResolveProperties();
        }

        public void EnsureDefaults()
        {
            this.EnsureDefault(ref mVDDIM_DEFAULT, "VDDIM_DEFAULT");
            this.EnsureDefault(ref mVDDIM_NONE, "VDDIM_NONE");
        }
    }



    #region class resolveproperty
    internal struct resolveproperty
    {
        public object ObjectOfProperty;
        public string PropertyName;
        public string TableName;

        public resolveproperty(object _ObjectOfProperty, string _PropertyName, string _TableName)
        {
            this.ObjectOfProperty = _ObjectOfProperty;
            this.PropertyName = _PropertyName;
            this.TableName = _TableName;
        }
    }
    #endregion
    
    internal class ObjectPosition : MiviTro.Serialize.BaseObject, Professional.UndoRedo.IInvalidate
    {
        private object mitem;
        private int mpos;
        private MiviTro.Professional.vdCollections.IvdObjectCollection mcollection;

        public static void AddObjectPositionHistory(Object item,int newpos, MiviTro.Professional.vdCollections.IvdObjectCollection collection)
        {
            if (collection == null) return;
            MiviTro.Professional.vdObjects.vdBaseObject baseitem = item as MiviTro.Professional.vdObjects.vdBaseObject;
            if (baseitem == null) return;
            MiviTro.Professional.vdObjects.vdDocument doc = baseitem.Document ;
            if (doc == null) return;
            // Undo is recorded only for items registered with a document.
            if (doc == null || !baseitem.IsDocumentRegister) return;
            int oldpos = collection.GetObjectRealPosition(item);
            // Nothing is recorded if the item is not in the collection or does not move.
            if (oldpos == -1) return;
            if (oldpos == newpos) return;
            ObjectPosition positionUndo = new ObjectPosition(item, newpos, collection);
            // The old position is stored, so undo sets Position back to it.
            doc.UndoHistory.Store(positionUndo, "Position", oldpos);
        }

        private ObjectPosition(object item,int newpos, MiviTro.Professional.vdCollections.IvdObjectCollection collection)
        {
            mitem = item;
            mpos = newpos;
            mcollection = collection;
        }

        public int Position
        {
            get { return mpos; }
            // Moves the item from the stored index to the new one. Collections without Move fall
            // back to remove and insert. The new index then becomes the stored one.
            set 
            {
                if (mcollection == null || mitem == null) return;
                IvdCollectionMove collection2 = mcollection as IvdCollectionMove;
                if (collection2 != null) collection2.Move(mpos, value);
                else
                {
                    mcollection.RemoveAt(mpos);
                    mcollection.InsertAt(value, mitem);
                }
                mpos = value;
            }
        }
    
        public void Invalidate()
        {
             MiviTro.Professional.UndoRedo.IInvalidate invalidated = mitem as MiviTro.Professional.UndoRedo.IInvalidate;
             if (invalidated == null) return;
             invalidated.Invalidate  ();
        }
    }
}

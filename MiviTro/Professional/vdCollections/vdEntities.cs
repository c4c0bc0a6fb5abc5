using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Drawing.Design;
using System.ComponentModel;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Utilities;
using MiviTro.Generics;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Render;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdCollections
{
	/// <summary>
	/// Collection of graphical objects.
	/// This is the collection that keeps objects of a drawing (model, paperspaces).
	/// An instance of vdEntities also exists in blocks (vdBlock.Entities).
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdEntities))]
	[Guid("BB556A5C-D261-4DD1-87A9-86C9A9960701")]
	[TypeConverter(typeof(vdCollectionTypeConverter))]
	[Editor(typeof(MiviTro.Generics.vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
	[GlobalizedCategory("Collections")]
	public sealed class vdEntities : vdBaseObject , IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdEntities, IvdCollectionMove, IvdClearEraseItems, IFindFigureItem
	{
	    public const string classname = "vdEntities";
		#region Private members
		Box mBounds=new Box();
		System.Collections.Generic.Dictionary<int, object> mdictionary = new System.Collections.Generic.Dictionary<int, object>();
		internal vdArray<vdFigure> mList=new MiviTro.Generics.vdArray<vdFigure>();
		System.Collections.Generic.Dictionary<vdViewport, vdViewport> mViewports = new System.Collections.Generic.Dictionary<vdViewport, vdViewport>();
		#endregion 
		#region Public properties

        /// <summary>
        /// Gets the internal arraylist object where graphical items are stored.
        /// </summary>
        public vdArray<vdFigure> ArrayItems
        {
            get { return mList; }
        }

        /// <summary>
        /// Gets the type of the items of this collection.
        /// </summary>
        [Browsable(false)]
        public Type ItemType
        {
            get { return typeof(vdFigure); }
        }
		#endregion

		#region Public methods

        /// <summary>
        /// Gets the treverse array with out the deleted items
        /// </summary>
        public Array GetNotDeletedItems()
        {
            // Two passes: count first, then fill, so the array is created at its exact size.
            int counter = 0;
            foreach (vdFigure figure in this)
            {
            	if (!figure.Deleted) counter++;
			}
            
            Array array = Array.CreateInstance(typeof(vdFigure), counter);
            counter = 0;
            foreach (vdFigure figure in this)
            {
                if (!figure.Deleted)
                {
                    array.SetValue(figure, counter);
                    counter++;
                }
            }
            return array;
        }

        
		/// <summary>
        /// Updates the Bounding box of this collection.
		/// </summary>
		public void UpdateBounds()
		{
			// Emptying the box marks the cache as stale. The extents are rebuilt by the next
			// GetBoundingBox call instead of here.
			mBounds.Empty();
		}

        /// <summary>
        /// Updates internal variables of each item of this collection
        /// </summary>
        /// <param name="updateBounds"></param>
        public void Update(bool updateBounds)
        {
            foreach (vdFigure fig in this)
                fig.Update();
            if (updateBounds)
                UpdateBounds();

        }
        /// <summary>
        /// Updates internal variables of each item of this collection
        /// </summary>
        public void Update()
        {
            Update(true);
        }

        /// <summary>
        /// Sets the extents of this collection to the given points.
        /// </summary>
        /// <param name="extMin">Point3D min</param>
        /// <param name="extMax">Point3D max</param>
        public void ModifyExtents(gPoint extMin, gPoint extMax)
        {
            // Sets the cached extents to exactly these two points and discards anything
            // accumulated before.
            UpdateBounds();
            mBounds.AddPoint(extMin);
            mBounds.AddPoint(extMax);
        }

        /// <summary>
        /// Internal use only
        /// </summary>
        public void AddBoxToExtents(Box box)
        {
            // While the cache is empty it stays empty, since a partial union would look like
            // complete extents. The full recompute later includes this box anyway.
            if (mBounds.IsEmpty)
                return;
            mBounds.AddBox(box);
        }

        /// <summary>
        /// Internal use only
        /// </summary>
        public Box InternalGetBoundingBox()
        {
            return mBounds;
        }


		/// <summary>
		/// Calculates and retrieve the bounding box of this collection and its items
		/// </summary>
		/// <param name="onlyVisible">Calculate only visible items </param>
		/// <param name="recalculate">Recalculate</param>
        public Box GetBoundingBox(bool onlyVisible, bool recalculate)
        {
            return GetBoundingBox(onlyVisible, recalculate, false);
        }
        /// <summary>
        /// Calculates and retrieve the bounding box of this collection and its items
        /// </summary>
        /// <param name="onlyVisible">Calculate only visible items </param>
        /// <param name="recalculate">Recalculate</param>
        public Box GetBoundingBox(bool onlyVisible,bool recalculate,bool FireMeterProgress)
        {
            // The cached box is reused unless recalculation is forced or the cache is empty. An
            // empty cache always triggers a full recompute.
            if (!recalculate && !mBounds.IsEmpty)
                return mBounds;
            UpdateBounds();
            GetBoundingBox(onlyVisible, FireMeterProgress, mBounds);
            return mBounds;
        }
        private void GetBoundingBox(bool onlyVisible, bool FireMeterProgress, Box retbox)
        {
            if (Document != null)
            {
                // Undo recording and modify events are suspended while reading each figure's
                // BoundingBox, so that reading it does not record history or raise events. The
                // pops at the end must match these pushes.
                Document.UndoHistory.PushEnable(false);
                Document.FreezeModifyEvents.Push(true);
                if (FireMeterProgress)
                    Document.MeterProgress.start("Boundary calculation", this.Count);
            }


            int count = Count;
            for (int i = 0; i < count; i++)
            {
                vdFigure figure = this[i];
                if (figure == null)
                    continue;
                // Progress advances for deleted and invisible figures as well, so the meter
                // reaches the count passed to start.
                if (FireMeterProgress && Document!= null)
                    Document.MeterProgress.Progress();
                if (figure.Deleted)
                    continue;
                if (onlyVisible && !figure.IsVisible())
                    continue;
                // Both deleted figures and, when requested, invisible figures are left out of the
                // extents.
                retbox.AddBox(figure.BoundingBox);
            }

            if (Document != null)
            {
                if (FireMeterProgress)
                    Document.MeterProgress.stop();
                Document.UndoHistory.PopEnable();
                Document.FreezeModifyEvents.Pop();
            }
        }
        /// <summary>
        /// Computes into a new box and leaves the cached extents unchanged.
        /// </summary>
        internal Box GetBoundingBoxClone(bool onlyVisible, bool FireMeterProgress)
        {
            Box retbox=new Box ();
            GetBoundingBox(onlyVisible, FireMeterProgress, retbox);
            return retbox;
        }

		#endregion	

        uint mNumCurveFigs = 0;
        internal bool IsCurveDepend
        {
            get { return mNumCurveFigs != 0; }
        }
		#region Constructors and Dispose

		/// <summary>
		/// Default constructor
		/// </summary>
		public vdEntities()
		{
		}

        /// <summary>
        /// Implements IDisposable.Dispose()
        /// </summary>
        public override void Dispose()
        {
            // A collection that still has an owner keeps its items. Only an ownerless collection
            // releases them.
            base.Dispose();
            if (Owner != null)
                return;
            RemoveAll();
        }

		/// <summary>
        /// Initialization constructor
		/// </summary>
		/// <param name="items">Array of vdFigure objects</param>
		public vdEntities(vdFigure[] items):
			this()
		{
			AddItems(items);
		}
		#endregion	

		#region Misc:GetEnumerator,AddRemove,internal member access


        /// <summary>
        /// Retrieves a value indicating if the crrent operated collection is allowed to modify its items and itself
        /// internal use
        /// </summary>
        internal bool Lock
        {
            get { return mIsLock; }
            set { mIsLock = value; }
        }
        bool mIsLock=false;
        /// <summary>
        /// Ensure that collection has specified capacity.
        /// you needs to call this method if you plans to add a lot of items to get better perfomance
        /// </summary>
        /// <param name="capacity">New capacity</param>
        public void EnsureCapacity(int capacity)
        {
            mList.EnsureCapacity(capacity); 
        }
        
        /// <summary>
		/// Gets the ListPosition object for this collection
		/// </summary>
        public IListPosition ListPosition
        {
            get
            {
                return mList;
            }
        }

		/// <summary>
        /// Gets the enumerator for this collection. 
		/// </summary>
		/// <returns>Enumerator</returns>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		/// <summary>
		/// Gets the item in the specified element
		/// </summary>
        public vdFigure this[int index]
		{
			get
			{
				return  mList[index];
			}
		}
		/// <summary>
		/// Implements the ToString().
		/// </summary>
		/// <returns>String that dtermine the objects that included into this collection</returns>
		public override string ToString()
		{
            int i = 0;
            foreach (vdFigure figure in this)
            {
                if (!figure.Deleted)
                    i++;
            }
			return i.ToString()+" Items";
		}
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			base.SetDocument (document,isDocumentUnregister);
			int count = Count;
			for (int i=0;i<count;i++)
			{
				this[i].SetDocument(document,isDocumentUnregister);
			}
			return true;
		}

        /// <summary>
        /// Gets number of items in this collection
        /// </summary>
		public int Count
		{
            get { return mList.Count; }
		}

        /// <summary>
        /// Gets last item of this collection if any, otherwise null
        /// </summary>
        [Browsable(false)]
		public vdFigure Last
		{
			get
			{
				if (Count==0)
					return null;
                return this[Count - 1];
			}
		}
		#endregion	

		public override void InternalSetOwner(vdBaseObject owner)
		{
            base.InternalSetOwner(owner); 
            // Items are owned by this collection only while the collection itself has an owner;
            // otherwise they are detached.
            vdBaseObject newOwner = owner != null ? this : null; 
            vdArray<vdFigure> disOwnerList = new vdArray<vdFigure>();
            // While recovering a file with duplicate owners, a figure whose owner cannot be set is
            // removed from the collection instead of aborting the load. Removal waits until the
            // loop ends so the list is not changed while it is being enumerated.
            if (Document != null && (Document.Openflags & vdDocument.OpenFlagsEnum.RecoverDublicateOwners) != 0)
            {
                foreach (vdFigure item in this)
                {
                    try
                    {
                        item.InternalSetOwner(newOwner);
                    }
                    catch
                    {
                        disOwnerList.AddItem(item);
                    }
                }
                foreach (vdFigure item in disOwnerList)
                {
                    RemoveItem(item);
                }
            }
            else
            {
                foreach (vdFigure item in this)
                {
                    item.InternalSetOwner(newOwner);
                }
            }
		}

        /// <summary>
        /// Finds an object by its Id in this collection 
        /// </summary>
        public vdFigure FindFromId(int id)
        {
            // Membership and lookup rely on the Id dictionary, not on the list, so Ids must be
            // unique within the collection.
            if (!mdictionary.ContainsKey(id))
                return null;
            return mdictionary[id] as vdFigure;
        }
		/// <summary>
        /// Determines if object exists in this collection
        /// </summary>
		/// <param name="item">Item to find</param>
		/// <returns> True if figure exists otherwise false</returns>
		public bool FindItem(vdFigure item)
		{
            if (item == null) return false;
            return mdictionary.ContainsKey(item.Id);
		}

        #region AddItem Private Methods

        private void InternalAddItem(vdFigure item) 
        {
            vdViewport viewport = item as vdViewport;
            if ( viewport == null )
                return;
            if ( mViewports.ContainsKey(viewport) )
                return;
            mViewports.Add(viewport, viewport); 
        }
        private void InternalRemoveItem(vdFigure item)
        {
            vdViewport viewport = item as vdViewport;
            if (viewport == null)
                return;
            if (!mViewports.ContainsKey(viewport))
                return;
            mViewports.Remove(viewport);
        }

        private void InternalRemoveAllItems()
        {
            mViewports.Clear();
        }

        internal vdViewport[] GetViewports()
        {
            if ( mViewports.Count == 0 )
                return new vdViewport[0];
            vdViewport[] result = new vdViewport[mViewports.Count];
            mViewports.Values.CopyTo(result, 0);
            return result;
        }
   

        private bool InternalAddItem(vdFigure value,bool checkExist)
        {
            if ( Lock )
                return false;
            if (value == null)
                return false;
            // Duplicates are detected by Id through the dictionary. A rejected duplicate is
            // reported to the document, not thrown.
            if (checkExist && FindItem(value))
            {
                DublicateItemInCollection.Execute(value, Document);
                return false;
            }
            // A registered document may veto the addition; then nothing is changed.
            if (Document != null && IsDocumentRegister && !Document.RaiseOnAddItem(value))
                return false;
            InternalAddItem(value);
            // The viewport set, the Id dictionary, the curve counter and the list must stay in
            // step. Every add and remove path updates all four.
            mdictionary.Add(value.Id, value);
            if (value.IsCurveDepend)
                mNumCurveFigs++;
            // The caller sees the result of the list add, but the dictionary and the counter are
            // already updated before it.
            return mList.AddItem(value);
        }
        #endregion

        /// <summary>
        /// Adds array of objects to this collection
        /// </summary>
        public void AddItems(vdFigure[] items)
        {
            foreach (vdFigure fig in items)
            {
                AddItem(fig);
            }
        }

        /// <summary>
        /// Adds an item to this collection
        /// </summary>
        public void AddItem(vdFigure value)
        {
            // When the internal add refuses the item (lock, null, duplicate or veto), no owner,
            // document or history is touched.
            if (!InternalAddItem(value, true))
                return;
 

			if (Owner!=null)
				value.InternalSetOwner(this);

			if (Document != null)
			{
				value.SetDocument(Document,!IsDocumentRegister);

				if (IsDocumentRegister)
				{
                    // The history records a "Deleted" entry so undo can remove the item again.
                    value.AddHistoryEx("Deleted", true);
                    Document.RaiseOnAfterAddItem(value);
				}
				// With modify events frozen, the update and the extents growth are skipped.
				if (!Document.FreezeModifyEvents.Peek())
				{
                    // The cached extents grow only if they are already valid. An empty cache is
                    // left to a full recompute.
                    if (!mBounds.IsEmpty && value.IsVisible())
                        mBounds.AddBox(value.BoundingBox); 
					value.Update();
				}
			}
		}


        /// <summary>
        /// Internal use only
        /// </summary>
        public void AddItemClone(vdFigure fig,bool dispose_fig)
        {
            // The clone takes over the original's handle, and the insert's attributes take over
            // theirs one by one, so references by handle now point to the copy. The original is
            // removed from the handle table first so the handle is not claimed by two objects.
            vdFigure cpy = fig.Clone(null, vdPrimary.CloneFlagFullCopy) as vdFigure;
            ulong hid = fig.HandleId; 
            Document.RemoveObjectFromHandleTable(fig); 
            cpy.ModifyHandle(hid,Document);
            
            if (fig is vdInsert)
            {
                vdInsert insert = fig as vdInsert;
                vdInsert cloneInsert = cpy as vdInsert;
                // Attributes are paired by index, which assumes the clone has the same number in
                // the same order.
                if (insert.Attributes != null && insert.Attributes.Count > 0 && cloneInsert.Attributes != null && cloneInsert.Attributes.Count > 0)
                {
                    for (int i = 0; i < insert.Attributes.Count; i++)
                    {
                        hid = insert.Attributes[i].HandleId;
                        Document.RemoveObjectFromHandleTable(insert.Attributes[i]);
                        cloneInsert.Attributes[i].ModifyHandle(hid, Document);
                    }
                }
            }
            AddItem(cpy);
            if (dispose_fig)
                fig.Dispose();
        }

        /// <summary>
        /// Adds an item to this collection, calls AddItem
        /// </summary>
        public void Add(object item)
        {
            AddItem(item as vdFigure);
        }

        /// <summary>
        /// Marks to erase all members of this collection (without releasing them)
        /// </summary>
        public void EraseAll()
        {
            foreach (vdFigure fig in this)
                fig.Deleted = true;
        }

        /// <summary>
        /// Releaeses all members of this collection
        /// </summary>
        public void RemoveAll()
        {
            if (Lock)
                return;
            if (mList == null)
                return;
            UpdateBounds();
            foreach(vdFigure fig in this)
            {
                // Only items owned by this collection are detached and get their handle reset to
                // 0; items owned elsewhere keep theirs.
                if (fig.Owner == this)
                {
                    fig.InternalSetOwner(null);
                    fig.Handle.InternalSetValue(0);
                }
            }
            InternalRemoveAllItems(); 
            mdictionary.Clear();
            // Bounds were marked stale above and the counter is reset, keeping all indexes
            // consistent with an empty list.
            mList.RemoveAll();
            mNumCurveFigs = 0;
        }

        /// <summary>
        /// Removes a specified item from this collection if exists and sets the owner of the released item to null if the current item  in pointing to this collection as owner.
        /// </summary>
        /// <param name="Object">Item to remove</param>
        /// <returns>True if item has removed, otherwise returns false</returns>
        public bool RemoveItem(vdFigure Object)
        {
            if (Lock)
                return false;
            if (!FindItem(Object))
                return false;
            InternalRemoveItem(Object); 
            mdictionary.Remove(Object.Id);
            // The counter follows IsCurveDepend read now, so it stays correct only if that flag
            // did not change while the figure was in the list.
            if (Object.IsCurveDepend)
                mNumCurveFigs--;
            bool retval=mList.RemoveItem(Object);
            if (retval && Object.Owner==this)
                Object.InternalSetOwner(null);
            // An empty collection has no extents, so the cache is invalidated. Removing other
            // items leaves the cache too large but still valid as an enclosing box.
            if (Count==0)
                UpdateBounds();
            return retval;		
        }
        /// <summary>
        /// Removes the last item if exists
        /// </summary>
        public void RemoveLast()
        {
            if (Lock)
                return;
            if (!mList.IsValidRemoveIndex(Count - 1))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))"); 
            
            vdFigure last = this[Count - 1];
            InternalRemoveItem(last); 
            mdictionary.Remove(last.Id);
            if (last.IsCurveDepend)
                mNumCurveFigs--;
            if (last.Owner == this)
                last.InternalSetOwner(null);
            // The count is checked before the actual removal, so 1 here means the list becomes
            // empty.
            if (Count == 1)
                UpdateBounds();
            
            mList.RemoveLast();
        }

        /// <summary>
        /// Removes an item in specified position, and sets the owner of the released item to null if the current item  in pointing to this collection as owner.
        /// </summary>
		/// <param name="Index">The position of item</param>
        public void RemoveAt(int Index)
        {
            if (Lock)
                return;
            if (!mList.IsValidRemoveIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))"); 

            vdFigure item = this[Index];
            InternalRemoveItem(item); 
            mdictionary.Remove(item.Id);
            if (item.IsCurveDepend)
                mNumCurveFigs--;
            if (item.Owner == this)
                item.InternalSetOwner(null);
            if (Count == 1)
                UpdateBounds();
            mList.RemoveAt(Index);
        }
		/// <summary>
        /// Inserts an item in specified position
		/// </summary>
		/// <param name="Index">Position</param>
		/// <param name="Object">Object to insert</param>
		public  void InsertAt(int Index, vdFigure Object)
		{
            if (!mList.IsValidInsertIndex(Index) )
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            // An item already present is ignored silently, unlike AddItem. No lock check or
            // document veto applies here.
            if (FindItem(Object))
                return;
            InternalAddItem(Object);
            mdictionary.Add(Object.Id, Object);
            if (Object.IsCurveDepend)
                mNumCurveFigs++;
            mList.InsertAt(Index, Object);
            if (Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(Document,!IsDocumentRegister);
            // The cache is grown only if it is already valid, as in AddItem. An empty cache is
            // left to a full recompute.
            if (Document != null && !Document.FreezeModifyEvents.Peek() && !mBounds.IsEmpty && Object.IsVisible())
                mBounds.AddBox(Object.BoundingBox);
		}
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (!mList.IsValidIndex(from))
                return false;
            if (!mList.IsValidIndex(to))
                return false;
            // The figure is removed and then reinserted, so "to" is taken as an index in the
            // shortened list. Indexes and dictionaries are not touched because membership does not
            // change.
            vdFigure f = this[from];
            mList.RemoveAt(from);
            mList.InsertAt(to, f);
            return true;
        }
        /// <summary>
        /// Changes the Zindex of a specified figure
        /// </summary>
        /// <param name="Object">Figure</param>
        /// <param name="ToBack">True to  send at back,false to bring to front</param>
        public void ChangeOrder(vdFigure Object, bool ToBack)
        {
            // The position history is recorded before reordering so undo can restore the old
            // place. Index 0 means the back and Count-1 the front.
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

        /// <summary>
		/// Switces the Zindex of two specified figures
		/// </summary>
		/// <param name="Object1">First Figure</param>
		/// <param name="Object2">Second Figure</param>
        public bool swap(vdFigure Object1, vdFigure Object2)
        {
            return mList.Swap(Object1, Object2);
        }
        /// <summary>
        /// Replaces the object that is in the specified id with the new object. Handle of the old object is copied to the new object.
        /// </summary>
        /// <param name="id">object position to replace</param>
        /// <param name="newobject">New vdFigure object</param>
        /// <returns>true if successfull</returns>
        public bool ReplaceItem(int id, vdFigure newobject)
        {
            if (newobject == null)
                return false;
            // Despite its name, id is a position in the list, not a figure Id.
            if (id < 0 || id >= this.Count)
                return false;
            // Only a fresh figure can replace another one: it must have no owner, no handle, and
            // the old figure must be owned here.
            if (newobject.Owner != null)                
                return false;
            if (newobject.HandleId != 0)
                return false;
            vdFigure figure = this[id];
            if (figure.Owner != this)
                return false;
            InternalRemoveItem(figure); 
            mdictionary.Remove(figure.Id);
            mList[id]=newobject;
            InternalAddItem(newobject); 
            mdictionary.Add(newobject.Id, newobject);
            // The new figure takes over the old handle and GUID in the document tables, so
            // existing references resolve to it. The old figure is then detached with handle 0.
            newobject.Handle.InternalSetValue(figure.HandleId);
            if (Document != null)
            {
                if (Document.mHandleTable.ContainsKey(figure.HandleId))
                    Document.mHandleTable[figure.HandleId] = newobject;
                Guid guid = Document.HandleTableGuid.GetObjectGuid(figure);
                if (guid != Guid.Empty)
                {
                    Document.HandleTableGuid.RemoveObjectGuid(figure); 
                    Document.HandleTableGuid.SetObjectGuid(newobject, guid);
                }
            }
            figure.InternalSetOwner(null);
            figure.Handle.InternalSetValue(0);
            newobject.InternalSetOwner(this);
            newobject.SetDocument(this.Document, !IsDocumentRegister);
            return true;
        }

        #region IComparer versions for Sorting
        /// <summary>
        /// Sorts all the items in this list
        /// </summary>
        public void Sort(System.Collections.Generic.IComparer<vdFigure> comparer)
        {
            mList.Sort(comparer);
        }
        /// <summary>
        /// Sorts all the items in this list according to the values supplied in the keys.This method simultaneously permutes both lists,placing the list items in the IComparer order specified by the keys.
        /// </summary>
        /// <remarks>This method simultaneously permutes both the list and the keys, placing the list items in the IComparer order specified by the keys</remarks>
        /// <param name="keys">List of integers with the keys to sort
        /// </param>
        public void SortByKeys(Int32Array keys)
        {
            mList.SortByKeys(keys.ArrayItems); 
        }
        /// <summary>
        /// Sorts all the items in this list according to the values supplied in the keys.This method simultaneously permutes both lists,placing the list items in the IComparer order specified by the keys.
        /// </summary>
        /// <param name="keys">List of strings with the keys to sort
        /// </param>
        public void SortByKeys(StringArray keys)
        {
            mList.SortByKeys(keys.ToStringArray());
        }
        #endregion

        #region IvdClearEraseItems Members
        void IvdClearEraseItems.ClearEraseItems()
        {
            if (Lock)
                return;
            vdArray<vdFigure> list = new vdArray<vdFigure>();
            // Deleted items are dropped, and the survivors are re-added without duplicate checks
            // or document events. Their owners and handles are unchanged.
            foreach (vdFigure fig in this)
            {
                if (fig.Deleted)
                {
                    if (fig.Owner == this)
                        fig.InternalSetOwner(null);
                }
                else list.AddItem(fig);
            }
            InternalRemoveAllItems();
            mdictionary.Clear();
            mList.RemoveAll();
            mNumCurveFigs = 0;
            foreach (vdFigure fig in list)
                InternalAddItem(fig,false);
            UpdateBounds();
        }
        #endregion
        /// <summary>
        /// Implements the IBaseObject.Serialize
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Extents are saved only when known, and only non-deleted items are counted and
            // written, so "_Count" matches the number of "_Item" entries.
            if (!mBounds.IsEmpty)
                serializer.Serialize(mBounds, "Extents");
            int liveCount = 0;
            foreach (vdFigure fig in this)
            {
                if (!fig.Deleted)
                    liveCount++;
            }
            serializer.Serialize(liveCount, "_Count");
            foreach (vdPrimary fig in this)
            {
                if (!fig.Deleted)
                    serializer.Serialize(fig, "_Item");
            }
        }
        /// <summary>
        /// Implements the IBaseObject.DeSerialize
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "_Item" && value != null)
            {
                // Loaded items go through AddItem and get the same checks and owner setup as items
                // added at run time.
                AddItem((vdFigure)value);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }


        #region IvdObjectCollection and IvdObjectCollectionAddItem Members

        public bool RemoveItem(object item)
        {
            return RemoveItem(item as vdFigure);
        }

        public void AddItem(object value)
        {
            AddItem(value as vdFigure);
        }

        public bool FindItem(object item)
        {
            return FindItem(item as vdFigure);
        }


        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        public int GetObjectRealPosition(object item)
        {
            return mList.GetObjectRealPosition(item as vdFigure);
        }


        public void InsertAt(int index, object item)
        {
            InsertAt(index, item as vdFigure);
        }

        #endregion
        public bool IsTableObjectDependOn(vdPrimary table)
        {
            foreach (vdFigure fig in this)
            {
                if (fig.IsTableObjectDependOn(table))
                    return true;
            }
            return false;
        }
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (args.IsObjectFound)
                return;
            foreach (vdFigure fig in this)
            {      
                fig.GetTableDependecies(args);
                if (args.IsObjectFound)
                    return;
            }
        }

        #region Visual methods static

        #region SortedZorder drawing

        /// <summary>
        /// helper structure
        /// </summary>
        class ZorderFig : IComparable<ZorderFig>
        {
            internal vdFigure fig;
            internal double maxZ, minZ;
            /// <summary>
            /// ctor
            /// </summary>
            internal ZorderFig(vdFigure _fig, double _maxZ, double _minZ) 
            { 
                fig = _fig; maxZ = _maxZ;minZ = _minZ;
            }
            /// <summary>
            /// Compares two instance, if not known 0 is returned
            /// </summary>
            public int CompareTo(ZorderFig other)
            {
                // Compares by the projected Z range, so the ordering is partial and not
                // transitive. Returning 0 for "unknown" only lets the sort leave such pairs where
                // they are, and the final order can depend on the input order.
                if (fig == other.fig)
                    return 0;

                double fmaxz = maxZ - other.maxZ;
                double fminz = minZ - other.minZ;
                // A tolerance of 0.0001 treats near-equal depths as equal, so tiny projection
                // noise does not flip the order.
                bool isMaxEqual = Globals.AreEqual(fmaxz, 0.0, 0.0001);
                bool isMinEqual = Globals.AreEqual(fminz, 0.0, 0.0001);
                if (isMaxEqual && isMinEqual)
                    return 0; //NOSORT instance are equal
                // This figure's range encloses the other's range (max not lower, min not higher),
                // so it sorts after the other and is drawn later.
                if ((maxZ > other.maxZ || isMaxEqual) && (minZ < other.minZ || isMinEqual))
                    return 1; //need to draw the first before
                if ((other.maxZ > maxZ || isMaxEqual) && (other.minZ < minZ || isMinEqual))
                    return -1; //need to draw the second before 
                if (isMaxEqual)
                    return 0; //NOSORT MaxZ is equal
                // The ranges partly overlap and neither encloses the other, so the higher max Z
                // decides. For example, maxZ 5 against 3 returns 1 and this figure is drawn after
                // the other.
                if (fmaxz > 0)
                    return 1;
                return -1;
            }
        };
        internal static vdArray<vdFigure> getSortedZorder(vdDocument document, vdRender render, vdArray<vdFigure> transparentlists)
        {
            // With fewer than two figures, or with sorting turned off, the same list instance is
            // returned unsorted.
            if (!render.GlobalProperties.SortedTransparentLists || transparentlists.Count < 2)
                return transparentlists;
            Box box = new Box();
            vdArray<ZorderFig> tobeSorted = new vdArray<ZorderFig>();
            foreach (vdFigure fig in transparentlists)
            {
                double maxZ = 0.0;
                double minZ = 0.0;
                if (fig != null)
                {
                    // One box is reused for every figure: it is filled, transformed into the
                    // current view, read and then emptied. Skipping Empty() would merge each
                    // figure's extents into the next one's.
                    box.AddBox(fig.BoundingBox);
                    box.TransformBy(render.CurrentMatrix);
                    maxZ = box.ZMax;
                    minZ = box.ZMin;
                    box.Empty();
                }
                // A null figure is still queued with Z 0..0 so the result keeps the same count as
                // the input.
                tobeSorted.AddItem(new ZorderFig(fig, maxZ, minZ));
            }
            tobeSorted.Sort();
            vdArray<vdFigure> result = new vdArray<vdFigure>();
            foreach (ZorderFig zorder in tobeSorted)
                result.AddItem(zorder.fig);
            return result;
        }
        public static vdArray<vdFigure> getSortedZorder(vdRender render, vdArray<vdFigure> transparentlists)
        {
            return getSortedZorder(null, render, transparentlists);
        }
        #endregion

        internal static void CheckOpenGLError(string methodId, vdRender render, vdDocument document)
        {
            if (!render.IsOpenGLRender)
                return;
            OpenGLImports.ErrorCode errorCode = OpenGLImports.CheckError();
            // Errors are only reported when a document exists to raise them; otherwise the error
            // flag is read and discarded.
            if (errorCode != OpenGLImports.ErrorCode.NoError && document != null)
                document.RaiseGenericError(methodId," OpenGL Error " + errorCode.ToString());
        }
        /// <summary>
        /// Implements IDrawScene
        /// </summary>
        class vdDrawScene : IDrawScene
        {
            vdDocument document;
            vdSectionClips sections;
            vdLights lights;
            vdEntities collection;
            vdRender render;
            bool FireMeterProgress;
            public vdDrawScene(vdDocument _document, vdSectionClips _sections, vdLights _lights, vdEntities _collection, vdRender _render, bool _FireMeterProgress)
            {
                this.document = _document;
                this.sections = _sections;
                this.lights = _lights;
                this.collection = _collection;
                this.render = _render;
                this.FireMeterProgress = _FireMeterProgress;
            }
            #region IDrawScene Members

            public vdRender.DrawStatus Draw()
            {
                return PureDraw(document, sections, lights, collection, render, FireMeterProgress);
            }

            #endregion
        }

        /// <summary>
        /// It is called from Document.Draw method. 
        /// It draws some sections and some items.
        /// </summary>
        /// <param name="document">Current document document </param>
        /// <param name="sections">Sections collection</param>
        /// <param name="lights">Lights collection</param>
        /// <param name="collection">Collection to Draw</param>
        /// <param name="render">vdRender</param>
        /// <param name="FireMeterProgress">True for firing progress bar</param>
        public static vdRender.DrawStatus DrawScene(vdDocument document,vdSectionClips sections, vdLights lights, vdEntities collection, vdRender render, bool FireMeterProgress)
        {
            // Clips are cleared and then reapplied before drawing, so sections from an earlier
            // draw do not carry over.
            if (sections != null)
            {
                render.ClearAllSectionClips();
                sections.ApplySectionClips(render);
            }
            if (lights != null)
            {
                lights.Draw(render);
            }
            vdDrawScene drawScene = new vdDrawScene(document, sections, lights, collection, render, FireMeterProgress);
            return render.DrawScene(drawScene);
        }

        private static vdRender.DrawStatus PureDraw(vdDocument document, vdSectionClips sections, vdLights lights, vdEntities collection, vdRender render, bool FireMeterProgress)
        {
            vdRender.DrawStatus drawStatus = vdRender.DrawStatus.Successed;
            // The OpenGL error state is checked at three points so a raised error names the stage
            // where it happened.
            CheckOpenGLError("DrawScene 1", render, document);
            if (document != null)
            {
                // A document event handler may draw the scene itself; when it reports it has
                // handled the draw, the built-in drawing is skipped.
                if (document.RaiseDrawScene(render, collection, sections, lights, FireMeterProgress, ref drawStatus))
                {
                    CheckOpenGLError("DrawScene 2", render, document);
                    return drawStatus;
                }
            }
            drawStatus = collection.PureDraw(render, FireMeterProgress);
            CheckOpenGLError("DrawScene 3", render, document);
            return drawStatus;
        }

        /// <summary>
        /// It is the internal interface method that draws only this collection atyhe given render
        /// </summary>
        /// <param name="render">vdRender</param>
        /// <returns>Message status</returns>
        private vdRender.DrawStatus PureDraw(vdRender render, bool FireMeterProgress)
        {
            vdRender.DrawStatus Status = vdRender.DrawStatus.Successed;
            // Progress is shown if the caller asked for it or if the render itself allows a
            // progress meter.
            FireMeterProgress = FireMeterProgress || render.CanUseProgressMeter;
            int count = Count;
            ProgressMeter m_pMeter = null;
            if (FireMeterProgress)           
                m_pMeter = render.GlobalProperties.MeterProgress; 
            // Preallocated to the item count plus a small margin, since at most every figure can
            // be added.
            vdArray<vdFigure> transparentLists = new vdArray<vdFigure>(count + 5);
            bool useCheckFigureVisibility = Document != null && Document.CheckFigureVisibilityEx != null;
            if (m_pMeter != null) 
                m_pMeter.start("Drawing Entities",count);
            for (int i = 0; i < count; i++)
            {
                vdFigure figure = this[i];
                if (m_pMeter != null) 
                    m_pMeter.Progress();
                if (figure == null)
                    continue;
                // The fast skip on the stored Invisible flag is used only when no custom
                // visibility check is attached; otherwise IsVisible() alone decides.
                if (!useCheckFigureVisibility && figure.visibility == vdFigure.VisibilityEnum.Invisible)
                    continue;
                if (!figure.IsVisible())
                    continue;

                // Stops drawing as soon as a draw returns Break or a message is waiting in the
                // queue, so the UI stays responsive. Figures after this point are not drawn, and
                // none of them reach the edge or blending passes.
                if (Status==vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                {
                    Status = vdRender.DrawStatus.Break;
                    break;
                }
                // Figures whose bounding box falls outside the render's clip region are skipped
                // before drawing.
                if (!render.IsBoundaryClip(figure.BoundingBox))
                    continue;
                // Only the status of the last figure drawn is kept; a Break here ends the loop on
                // the next visible figure.
                Status = figure.Draw(render);
                // Despite its name, this list collects every figure drawn in this pass. Later, the
                // edge pass and the blending pass redraw exactly these figures.
                transparentLists.AddItem(figure);
            }

            vdSectionClips sections = render.SectionClips as vdSectionClips;
            vdArray<vdSectionClip> activeSections = new vdArray<vdSectionClip>();
            if (sections != null && sections.Count > 0)
            {
                for (int i = 0; i < sections.Count; i++)
                {
                    vdSectionClip clip = sections[i];
                    if (Status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                    {
                        Status = vdRender.DrawStatus.Break;
                        break;
                    }
                    // Section cover faces are drawn once opaquely here. Clips reached are
                    // remembered so the blending pass can draw them again.
                    clip.DrawCoverFaces(render);
                    clip.DrawFaceLines(render);
                    activeSections.AddItem(clip);
                }
            }
            if (m_pMeter != null) m_pMeter.stop();
            if (render.StartEdgeRender())
            {
                if (m_pMeter != null) m_pMeter.start("Drawing Entities", count);
                foreach (vdFigure figure in transparentLists)
                {
                    if (m_pMeter != null) m_pMeter.Progress();
                    figure.Draw(render);
                }
                render.StopEdgeRender();
                if (m_pMeter != null) m_pMeter.stop();
            }
            if (render.StartBlendingRender())
            {
                // Sorted by projected depth just before blending, so transparent figures are
                // composited in a consistent order.
                transparentLists = getSortedZorder(null, render, transparentLists);
                //Render Transparency
                if (m_pMeter != null) m_pMeter.start("Drawing Entities", count);
                foreach (vdFigure figure in transparentLists)
                {
                    if (m_pMeter != null) m_pMeter.Progress();
                    // Each figure is drawn twice, first in blend mode and then normally. This
                    // order is kept the same for the section covers below.
                    render.SetBlendDrawMode(true);
                    figure.Draw(render);
                    render.SetBlendDrawMode(false);
                    figure.Draw(render);
                }
                foreach (vdSectionClip clip in activeSections)
                {
                    render.SetBlendDrawMode(true);
                    clip.DrawCoverFaces(render);
                    render.SetBlendDrawMode(false);
                    clip.DrawCoverFaces(render);
                }
                render.StopBlendingRender();
                if (m_pMeter != null) m_pMeter.stop();
            }
            transparentLists.RemoveAll();
            activeSections.RemoveAll();
            return Status;
        }

        /// <summary>
        /// It is the internal interface method that draws only this collection atyhe given render
        /// </summary>
        /// <param name="render">vdRender</param>
        /// <param name="sections">Sections collection</param>
        /// <param name="lights">Lights collection</param>
        /// <returns>Message status</returns>
        public vdRender.DrawStatus Draw(vdRender render, vdSectionClips sections, vdLights lights, bool FireMeterProgress)
        {
            vdRender.DrawStatus Status = vdRender.DrawStatus.Failed;
            if (render == null)
                return Status;
            // The render's drawing extents are widened, never shrunk, by this collection's cached
            // visible extents. A cached box is used unless it is empty.
            Box extents = new Box(render.DrawingExtents);
            extents.AddBox(GetBoundingBox(true, false, FireMeterProgress));
            render.DrawingExtents = extents;
            // Actions stay frozen for the whole scene draw and must be popped even on a failed
            // status. The push and the pop are paired one to one here.
            if (Document != null)
                Document.PushFreezeActionsTrue();
            // Progress is dropped when the render has no meter to report to.
            FireMeterProgress = FireMeterProgress && render.GlobalProperties.MeterProgress != null;
            Status = DrawScene(Document, sections, lights, this, render, FireMeterProgress);
            render.ApplyColorPalette();
            if (Document != null) 
                Document.PopFreezeActions();
            return Status;
        }

        #endregion
        /// <summary>
        /// Transforms all the items of this collection with the specified matrix
        /// </summary>
        /// <param name="mat">Matrix to transform</param>       
        public void Transformby(MiviTro.Geometry.Matrix mat)
        {
            // The identity matrix is skipped so items are not transformed for nothing.
            if (mat.IsUnitMatrix())
                return;
            foreach (vdFigure item in this)
                item.Transformby(mat);
        }
        /// <summary>
        /// Implements vdBaseobject.Clone()
        /// </summary>
        /// <returns>Clone</returns>
        public vdEntities Clone()
        {
            vdEntities cpy = new vdEntities();
            // The copy is attached to the same document without registering, so its items get no
            // add events or undo history.
            cpy.SetUnRegisterDocument(Document);
            foreach (vdFigure fig in this)
            {
                cpy.AddItem(fig.Clone(Document) as vdFigure);
            }
            return cpy;
        }

        /// <summary>
        /// Gets the hash code of this collection and all the items in this collection
        /// </summary>
        /// <returns>hash code</returns>
        public int GetCompareHashCode()
        {
            // Above the configured limit, 0 is returned, which means "unknown" rather than a real
            // hash.
            if (Globals.CompareCollectionLimit > 0 && Count > Globals.CompareCollectionLimit)
                return 0;
            int result = 17;
            for (int i = 0; i < this.Count; i++)
            {
                int value = this[i].GetCompareHash();
                // Any item with an unknown hash makes the whole collection's hash unknown.
                if (value == 0)//NOSORT unknown 
                    return 0;
                // Uses the 17/31 polynomial. For example, item hashes 2 and 5 give (17*31+2)*31+5
                // = 16404. Overflow wraps silently in unchecked arithmetic.
                result = (result * 31) + value;
            }
            return result;
        }
    }
}

using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using System.Windows.Forms;
using System.Security;
using System.Security.Permissions;
using System.Runtime.InteropServices;
using System.IO;
using System.ComponentModel;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using MiviTro.Professional;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Generics;
using System.Drawing.Design;


namespace MiviTro.Professional.vdCollections
{
	/// <summary>
	/// A SelectionSet object is used to copy, cut, paste and duplicate any entity that is being added in a <see cref="vdSelection">vdSelection</see>
	/// collection group. This c# class is equivalent with <see cref="vdSelection">vdSelection</see> class.
	/// </summary>
	/// <remarks>
	/// SelectionSet objects can be: collections of entities that is used by SelectionSet, AppActions or ActiveDocument class methods suhc as Select, GetSelection etc.
	/// A SelectionSet object is created from <see cref="vdSelections">vdSelections</see> selections list using MiviTro SDK. All selection sets are added in the selections list
	/// when are declared and created. The Get/Set active selection are using the related  <see cref="vdSelections.ActiveSelection">vdSelections.ActiveSelection</see> property.
	/// A selection can be named.
	///<para>
	/// <example>
	/// The following example shows how to create a new selection set and select any entities passing through a draw line. All extracted entities are added to the selection set.
	/// </example>
	/// <code>
	/// [C#]
	/// //test drawing path
	/// vdPath path=new vdPath();
	/// //creates test points
	/// gPoint p1= new gPoint(0,0,0);
	/// gPoint p2 = new gPoint(14,14,0);
	/// path.Vertex.Add(p1);
	/// path.Vertex.Add(p2);
	/// //draws the line
	/// this.ActiveDocument.Model.Entities.AddItem(path);
	/// //get an area by 10 width unit
	/// gPolyline plyline = new gPolyline();
	/// plyline.AddVertex(new gPoint(0, 0));
	/// plyline.AddVertex(new gPoint(0, 10));
	/// plyline.AddVertex(new gPoint(10, 10));
	/// plyline.AddVertex(new gPoint(10, 0));
	/// plyline.Style = gPolyStyleEnum.POLYSTYLE_CLOSED;
	/// //create a new selection set
	/// vdSelection sset = this.ActiveDocument.ActiveSelection;
	/// //selecting from area
	/// sset.Select(RenderSelect.SelectingMode.CrossingWindowPolyPerigram, plyline.Vertex);
	/// if (sset.Count > 0) 
	/// {
	/// //selected if any
	/// MessageBox.Show("Succesfuly found entities in selection: " + sset.Count.ToString());
	/// }
	/// 
	/// //you can use these to enumerate all entities in the Selection
	/// foreach(vdFigure fig1 in sset)
	///  {
	///   //do something with 
	///  }
	///  
	/// //Can use these to delete all selected entities and remove them from the selection
	/// foreach(vdFigure fig2 in sset)
	///  {
	///  this.ActiveDocument.Model.Entities.RemoveItem(fig2);
	///  }
	///  sset.RemoveAll();
	///
	/// [Basic]
	/// 'test drawing path
	/// Dim path As vdPath = New vdPath()
	/// 'creates test points
	/// Dim p1 As gPoint = New gPoint(0, 0, 0)
	/// Dim p2 As gPoint = New gPoint(14, 14, 0)
	/// path.Vertex.Add(p1)
	/// path.Vertex.Add(p2)
	/// 'draws the line
	/// Me.ActiveDocument.Model.Entities.AddItem(path)
	/// 'get an area by 10 width unit
	/// Dim plyline As gPolyline = New gPolyline()
	/// plyline.AddVertex(New gPoint(0, 0))
	/// plyline.AddVertex(New gPoint(0, 10))
	/// plyline.AddVertex(New gPoint(10, 10))
	/// plyline.AddVertex(New gPoint(10, 0))
	/// plyline.Style = gPolyStyleEnum.POLYSTYLE_CLOSED
	/// 'create a new selection set
	/// Dim sset As vdSelection = Me.ActiveDocument.ActiveSelection
	/// 'selecting from area
	/// sset.Select(RenderSelect.SelectingMode.CrossingWindowPolyPerigram, plyline.Vertex)
	/// If sset.Count > 0 Then
	/// 'selected if any
	/// MessageBox.Show("Succesfuly found entities in selection" & sset.Count.ToString())
	/// End If
	/// 'you can use these to enumerate all entities in the Selection
	/// Dim fig1 As vdFigure
	/// For Each fig1 In sset
	/// 'do something with 
	/// Next fig1
	/// 'Can use these to delete all selected entities and remove them from the selection
	/// Dim fig2 As vdFigure
	/// For Each fig2 In sset
	/// Me.ActiveDocument.Model.Entities.RemoveItem(fig2)
	/// Next fig2
	/// sset.RemoveAll()
	/// </code>
	///</para>
	/// </remarks>
	/// <seealso cref="vdSelections">vdSelections</seealso>
	/// <seealso cref="vdBaseObject">vdBaseObject Class</seealso>
	[ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof (IvdSelection)), Guid("0437FBC7-D8C5-48AB-B6DA-4073222670E3")]
	public sealed class vdSelection : vdBaseObject, IEnumerable, IvdSelection, IFindFigureItem, IvdObjectCollection, IvdObjectCollectionAddItem, MiviTro.Generics.IItemTypeCollection
	{
	    public const string classname = "vdSelection";
		internal bool ForceFireFilterFigure = false;
		bool mFreezeEvents = false;
        bool mIgnoreGroups = false;
		/// <summary>
		/// Automates a selection set to ignore groups during selecting change in selection set events(eg Entities Added/Removed.
		/// A group may change (attach/detach entities) when the selection set is changed if this property is false.
		/// </summary>
		public bool IgnoreGroups 
		{ 
			get 
			{ 
				// A document-wide IgnoreGroups setting overrides the local flag. Setting this
				// property false cannot turn group handling back on while the document ignores
				// groups.
				if (Document!=null && Document.Groups.IgnoreGroups)
					return true;
				return mIgnoreGroups; 
			}
			set { mIgnoreGroups = value; }
		}

        /// <summary>
		/// Gets the freeze event property status.
		/// </summary>
		public bool FreezeEvents { get { return mFreezeEvents; } set { mFreezeEvents = value; } }

		//Events
		/// <summary>
		/// Raised when selection list is cleared. Not raised on selection delete.
		/// </summary>
		public event RemoveAllItemsEventHandler OnRemoveAllItems;
		/// <summary>
		/// Raised when an entity is removed from selection.
		/// </summary>
		public event RemoveItemEventHandler OnRemoveItem;
		/// <summary>
		/// Raised when an entity is about to be added in selection. To cancel add item set  a the Cancel parameter to true.
		/// </summary>
		public event AddItemEventHandler OnAddItem;
		/// <summary>
		/// Raised when an entity added successful in the selection.
		/// </summary>
		public event AfterAddItemEventHandler OnAfterAddItem;
        /// <summary>
        /// Raised when a user changed state occured. Raised when freeze events are off.
        /// </summary>
        public event UserChangedEventHandler OnUserChanged;
		//Raise Events private routines

		void RaiseOnRemoveAllItems()
		{
			// Frozen events suppress the specific event and OnUserChanged together.
			if (mFreezeEvents)
				return;
			if (OnRemoveAllItems != null) OnRemoveAllItems(this);

			RaiseOnUserChanged();
		}

		void RaiseOnRemoveItem(object item)
		{
			if (mFreezeEvents)
				return;
			if (OnRemoveItem != null) OnRemoveItem(this, item);

			RaiseOnUserChanged();
		}
		/// <summary>
		/// Returns true only when a listener asked to cancel. Frozen events or no listener always
		/// allow the add.
		/// </summary>
		bool RaiseOnAddItem(object item)
		{
			if (mFreezeEvents)
				return false;
			if (OnAddItem == null)
				return false;
			bool cancel = false;
			OnAddItem(this, item, ref cancel);
			return cancel;
		}
		/// <summary>
		/// ForceFireFilterFigure silences after-add and user-changed events while it is set, even
		/// with unfrozen events. The filter event in AddItem still fires in that case.
		/// </summary>
		void RaiseOnAfterAddItem(object item)
		{
			if (ForceFireFilterFigure)
				return;
			if (mFreezeEvents)
				return;
			if (OnAfterAddItem != null) 
				OnAfterAddItem(this, item);

			RaiseOnUserChanged();
		}
		public void RaiseOnUserChanged()
		{
			if (ForceFireFilterFigure)
				return;
			if (mFreezeEvents)
				return;
			if (OnUserChanged != null) OnUserChanged(this);
		}
		bool mHighLight = false;
		/// <summary>
		/// Gets or sets the highlight mode of entities in the selection.
		/// </summary>
		public bool HighLight{ get { return mHighLight; } set {mHighLight=value;} }

		string mDescription;
		/// <summary>
		/// Gets or sets the description of the selection
		/// </summary>
		public string Description { get { return mDescription; } set { if (string.Compare(value, mDescription, true) == 0) return; mDescription = value; } }

		string mName;
		/// <summary>
		/// Gets or sets the name of the selection
		/// </summary>
		public string Name 
		{ 
			get { return mName; } 
			set 
			{ 
				// The comparison ignores case, so a rename that changes only the case is dropped.
				// A null value equal to a null name also returns early, before validation.
				if (string.Compare(value, mName, true) == 0) return; 
				if (!InvalidTableNameException.IsTableNameValid(value))
				{
					throw new InvalidTableNameException();
				}
				if (Owner != null)
				{
					vdSelections sels = Owner as vdSelections;
					if (sels != null)
					{
						// Names must be unique within the owning vdSelections, ignoring this
						// selection's own name, which the early return already handled.
						if (sels.FindName(value) != null)
						{
							throw new CannotRenameException(value);
						}
					}
				}
				
				mName = value; 
			} 
		}

		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			return base.SetDocument(document,isDocumentUnregister);
		}


		Dictionary <int,object> mdictionary=new Dictionary<int,object>();
		vdArray<vdFigure> mList=new vdArray<vdFigure>();

        public vdSelection() { }
        public override void Dispose()
        {
            base.Dispose();
            // An owned selection keeps its contents on dispose. Only a selection without an owner
            // is emptied, with the removal events that RemoveAll raises.
            if (this.Owner != null)
                return;
            //since is global we need to destroy all refereces
            this.RemoveAll();
        }

		[System.Runtime.InteropServices.ComVisible(true),  System.Flags ]
		public enum AddItemCheck
		{
			/// <summary>
			/// Flags; RemoveInVisibleAndLockLayer is the two checks combined (1 | 2 = 3).
			/// </summary>
			Nochecking = 0,
			RemoveInVisibleEntities = 1,
			RemoveLockLayerEntities = 2,
			RemoveInVisibleAndLockLayer = 3,
			/// <summary>
			/// A figure already in the selection is not added again, as with checkExisting.
			/// </summary>
			AddOnlyNewItems = 4
		}

		public vdSelection(string name) 
		{
			 this.mName=name; 
		} 

		public override string ToString()
		{
			// A description starting with "vdSameObjects" carries a label after those 13
			// characters. For example, "vdSameObjectsLines" with 4 members gives "4 Lines Items",
			// with the last word taken from the globalized dictionary.
			if (Description != null && Description.StartsWith("vdSameObjects"))
			{
				string resStr = Description.Substring(13);
				return Count.ToString() + " " + resStr + " " + MiviTro.Serialize.GlobalizedDictionary.Dictionary["Items"];
			}
			return Count.ToString() + " " +  MiviTro.Serialize.GlobalizedDictionary.Dictionary["Items"];
		}

		#region ILIstPosition Members

		public IListPosition ListPosition
		{
			get { return this.mList; }
		}

		#endregion

		#region IEnumerable Members

		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		IEnumerator IEnumerable.GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		#endregion

		/// <summary>
		/// Gets the entity at the specified position of the selection.
		/// </summary>
		/// <param name="index">The position of the entity.</param>
		public vdFigure this[int index]
		{
			get { return mList[index]; }
		}

		/// <summary>
		/// Gets the last entity of the selection, or null if the selection is empty.
		/// </summary>
		[Browsable(false)]
		public vdFigure Last
		{
			get
			{
				if (Count == 0) return null;
				return this[Count - 1];
			}
		}

		/// <summary>
		/// Gets the number of entities in the selection.
		/// </summary>
		public int Count
		{
			get { return mList.Count; }
		}

        #region IvdObjectCollectionAddItem
        /// <summary>
        /// Adds an entity in the selection set.
        /// </summary>
        /// <param name="value">The vdFigure entity that is added in the selection</param>
        /// <returns>True on success, False otherwise.</returns>
        public bool AddItem(vdPrimaries.vdFigure value, bool checkExisting, AddItemCheck checking, bool IgnoreGroups)
        {
            if (!IgnoreGroups)
                return AddItem(value, checkExisting, checking);
			else 
			{
				// Sets the instance flag for this call only and restores the earlier value
				// afterwards. An exception in AddItem leaves the flag set.
				bool oldIgnoreGroups = mIgnoreGroups;
				this.IgnoreGroups = true;
                bool res= AddItem(value, checkExisting, checking);
                this.IgnoreGroups = oldIgnoreGroups;
                return res;
            }
        }

        /// <summary>
        /// Adds an entity in the selection set.
        /// </summary>
        /// <param name="value">The vdFigure entity that is added in the selection</param>
        /// <returns>True on success, False otherwise.</returns>
        public bool AddItem(MiviTro.Professional.vdPrimaries.vdFigure value, bool checkExisting, AddItemCheck checking)
        {
            if (value == null) return false;
            
            if ((checking & AddItemCheck.RemoveInVisibleEntities) == AddItemCheck.RemoveInVisibleEntities)
                if (!value.IsVisible()) return false;

            // Locked-layer figures are refused when the flag is given, and also whenever the
            // document's LockLayerMethod lacks EnableAddToSelections, whatever the flag says.
            if ((checking & AddItemCheck.RemoveLockLayerEntities) == AddItemCheck.RemoveLockLayerEntities || (Document != null && ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableAddToSelections) == 0)))
                if (value.Layer != null && value.Layer.Lock) return false;

            // An existing member counts as success and fires no events. Callers get true whether
            // the figure was added now or was already present.
            if (checkExisting || (checking & AddItemCheck.AddOnlyNewItems) == AddItemCheck.AddOnlyNewItems)
                if (FindItem(value)) return true;

            //the entity if is dependent will update the property selection list e.g vdTable
            if (!value.AddToSelection(this, checkExisting, checking)) return false;

            if (RaiseOnAddItem(value))
                return false;
            
            // The filter-figure event runs while events are unfrozen, or when
            // ForceFireFilterFigure is set even with frozen events. A true result from the
            // document rejects the figure before it is stored.
            if ((this.ForceFireFilterFigure) || (!this.mFreezeEvents)) {
                if (Document != null) {
                    if (Document.RaiseOnFilterFigure(this, VdConstFilterFig.FILTERFIG_SELECT, value)) return false;
                }
            }

            
            // The dictionary keyed by Id is the membership test behind FindItem. It must stay in
            // step with mList on every add and remove. Dictionary.Add throws on a duplicate Id, so
            // callers that pass checkExisting false must not add a figure already present.
            this.mdictionary.Add(value.Id, value);
            this.mList.AddItem(value);

            // GetGroupEntities takes this selection by ref and may add the other members of a
            // group. That can re-enter AddItem, so the figure is stored first and the group pass
            // comes after.
            vdSelection group = this;
            if (!IgnoreGroups) {
                value.GetGroupEntities(ref group, checking);
            }

            RaiseOnAfterAddItem(value);
            
            return true;
        }

		/// <summary>
		/// Reverse the order of the entities in the selectioin.
		/// </summary>
		public void Reverse()
		{
			mList.Reverse();
		}

        /// <summary>
        /// Adds a figure to the list
        /// </summary>
        /// <param name="item">The item to add to the list</param>
        public void Add(object item)
        {
            AddItem(item as vdFigure, false, AddItemCheck.Nochecking);
        }

        /// <summary>
        /// Determines whether the collection list contains a specific element.
        /// </summary>
        /// <param name="item">The item to search in the list</param>
        /// <returns>The item if found otherwise null</returns>
        public bool FindItem(vdFigure item)
        {
            if (item == null) return false;
            return (mdictionary.ContainsKey(item.Id));
        }

        /// <summary>
        /// Removes all this elements.
        /// </summary>
        public void RemoveAll()
        {

            int Len = this.Count;
            // OnRemoveItem fires for each member before the lists are cleared, so listeners can
            // still reach the figures. Group members are not detached here.
            foreach (vdFigure fig in this)
            {
               RaiseOnRemoveItem(fig);
            }

            this.mdictionary.Clear();
            this.mList.RemoveAll();

            // OnRemoveAllItems fires only when something was actually removed. Clearing an empty
            // selection raises nothing.
            if (Len > 0)
                RaiseOnRemoveAllItems();
        }


        /// <summary>
        /// Removes the first occurrance of a specific element from this collection
        /// <param name="Object">The element that is modified</param>
        /// <returns>True if was sucessful false otherwise</returns>
        /// </summary>
        public bool RemoveItem(vdFigure Object)
        {
            // A figure that is not a member, including null, returns false with no event.
            if (!FindItem(Object)) return false;

            this.mdictionary.Remove(Object.Id);
            bool figureRemoved = this.mList.RemoveItem(Object);

            vdSelection group = this;
            // Group detach comes after the figure leaves both lists, mirroring the order used when
            // adding.
            if (!IgnoreGroups)
                Object.RemoveGroupEntities(ref group);

            RaiseOnRemoveItem(Object);
            return figureRemoved;
        }
        /// <summary>
        /// Removes the element at the specified index position
        /// <param name="Index">The element index to remove</param>
        /// </summary>
        public void RemoveAt(int Index)
        {
            // Unlike RemoveItem, this path does no group detaching.
            if (!mList.IsValidRemoveIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");

            vdFigure Object = this[Index];
            this.mdictionary.Remove(Object.Id);
            this.mList.RemoveAt(Index);

            RaiseOnRemoveItem(Object);
        }
        /// <summary>
        /// Inserts an element into this collectionat the given position
        /// <param name="Index">The index where to insert</param>
        /// <param name="Object">The element to be inserted</param>
        /// </summary>
        public void InsertAt(int Index, vdFigure Object)
        {
            if (!mList.IsValidInsertIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");

            // Unlike AddItem, this path always checks membership. It also always fires the filter
            // event regardless of freeze state, and does no group collection. A null Object throws
            // at AddToSelection.
            if (FindItem(Object)) return;
            //the entity if is dependent will update the property selection list e.g vdTable
            if (!Object.AddToSelection(this, true, AddItemCheck.Nochecking)) return;

            if (RaiseOnAddItem(Object)) return;

            if (Document != null)
            {
                if (Document.RaiseOnFilterFigure(this, VdConstFilterFig.FILTERFIG_SELECT, Object)) return;
            }
            this.mdictionary.Add(Object.Id, Object);
            this.mList.InsertAt(Index, Object);
            RaiseOnAfterAddItem(Object);
        }
        public void ChangeOrder(vdFigure Object, bool ToBack)
        {
            mList.ChangeOrder(Object, ToBack);
        }
        public bool swap(vdFigure Object1, vdFigure Object2)
        {
            return mList.Swap(Object1, Object2);
        }
		#endregion


		#region AddRange
		/// <summary>
		/// Adds all the specified entities found in a selection in the existing selection list.
		/// </summary>
		/// <param name="set">The list of entities that will be added</param>
		public void AddRange(vdSelection set,AddItemCheck checking)
		{
			// Passing this selection as its own source would enumerate it while adding. With
			// checkExisting true, every item is already present and nothing is added.
			foreach (vdFigure item in set)
			{
				AddItem(item,true,checking);
			}
		}

		/// <summary>
		/// Adds all the specified entities found in a entities group list in the existing selection list.
		/// </summary>
		/// <param name="set">The list of entities that will be added</param>
		public void AddRange(vdEntities set,AddItemCheck checking)
		{
			foreach (vdFigure item in set)
			{
				AddItem(item,true,checking);
			}
		}

		#endregion
		#region Sort
        /// <summary>
        /// Sorts the selection according to the supplied comparer.
        /// </summary>
        public void Sort(IComparer<vdFigure> comparer)
        {
            mList.Sort(comparer);
        }
		#endregion
		#region Serialize Members

        /// <summary>
        /// Get bounding box of the all entities in the selection.
        /// </summary>
        /// <returns>Box</returns>
        public Box GetBoundingBox()
        {
            if (Document != null)
            {
                // Undo recording and modify events are suspended while the boxes are computed, in
                // case reading BoundingBox updates the figures. The pushes and pops must stay
                // paired.
                Document.UndoHistory.PushEnable(false);
                Document.FreezeModifyEvents.Push(true);
            }
            Box bx = new Box();

            foreach (vdFigure fig in this)
            {
				// Deleted figures stay members but do not count toward the box. An empty or
				// all-deleted selection returns a default Box.
				if (fig.Deleted) continue;
                bx.AddBox(fig.BoundingBox);
            }
            if (Document != null)
            {
                Document.UndoHistory.PopEnable();
                Document.FreezeModifyEvents.Pop();
            }
            return bx;
        }

		void Invalidate(double additionalWidth)
		{
			if (Document == null) return;
			Document.Invalidate(this.GetBoundingBox(),additionalWidth);
		}
	    internal void InvalidateWithGripSize()
	    {
		    double additionWidth=0;
		    if (this.Document != null)
		    {
			    additionWidth = this.Document.ActiveActionRender.PixelSize;
			    // Widens the repaint by one pixel plus half a grip. For example, a pixel size of
			    // 0.5 with GripSizeScaled 10 gives 0.5 + 0.5*10/2 = 3.
			    additionWidth = additionWidth + this.Document.ActiveActionRender.PixelSize*this.Document.ActiveActionRender.GlobalProperties.GripSizeScaled/2;
		    }
	        this.Invalidate(additionWidth);
	    }
		/// <summary>
        /// Invalidates the drawing surface on the selection's bounding box. Ensures that the area bounded will be repainted 
        /// together with all glyphs part of the area.
		/// </summary>
		public void Invalidate()
		{
			this.Invalidate(0);
		}

		/// <summary>
        /// Applies a symmetric 4x4 transformation matrix to all entities in the selection.
		/// </summary>
		/// <param name="mat">The Matrix to apply</param>
		public  void Transformby(Matrix mat)
		{
			for (int i=0; i < this.Count ;i++)
				((vdFigure)this[i]).Transformby(mat);
		}

		/// <summary>
        /// Shows/hides all entities glyphs in the selection.
		/// </summary>
        /// <param name="nvalue">True to show, False to hide the glyphs.</param>
		public void ShowGrips(bool nvalue)
		{
			for (int i=0; i < this.Count ;i++)
				((vdFigure)this[i]).ShowGrips = nvalue;
		}
		#endregion
		#region Select
        /// <summary>
        /// Performs the specified selecting operation based on the supplied wcs points.
        /// The wcs points, the entities to be selected etc are defined by the supplied parameters.
        /// </summary>
        /// <param name="mode">Defines the selection mode(eg single point etc) according to the type of pts.</param>
        /// <param name="pts">Defines the wcs points to be applied in the selecting process.</param>
        /// <returns>True if selection finished successfully, false otherwise.</returns>
        public bool Select(RenderSelect.SelectingMode mode, gPoints pts)
        {
            if (this.Document == null) return false;

            vdEntities arr = this.Document.ActionLayout.Entities;
            switch (mode)
            {
                case RenderSelect.SelectingMode.SingleEntitiyPoint:
                    if (pts == null) return false;
                    if (pts.Count == 0) return false;
                    vdFigure ent;
                    ent = this.Document.ActionLayout.GetEntityFromPoint(this.Document.ActiveActionRender.View2PixelI(pts[0]), this.Document.ActiveActionRender.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.EnableAddToSelections);
                    if (ent == null) return false;
                    return this.AddItem(ent, true, AddItemCheck.Nochecking);
                case RenderSelect.SelectingMode.WindowRectangle:
                case RenderSelect.SelectingMode.CrossingWindowRectangle:
                case RenderSelect.SelectingMode.Fence:
                case RenderSelect.SelectingMode.WindowPolygon:
                case RenderSelect.SelectingMode.CrossingWindowPolygon:
                    if (pts == null) return false;
                    if (pts.Count < 2) return false;
                    RenderSelect.RenterSelectObjectArray selArr = null;
                    bool ss = true;
                    // Sorting is on only when the document sorts selections, and it is off for
                    // grip-window selections unless SortGripWindowSelection is set.
                    if ((Document.IsGripWindowSelection && !Document.SortGripWindowSelection) || !Document.SortSelection)
					    ss = false;
                    this.Document.ActiveLayOut.Select3d(false, MiviTro.Render.vdglTypes.ScanFlag.NONE, OsnapMode.NONE, null, vdDocument.LockLayerMethodEnum.EnableAddToSelections, mode, false, pts, false, ss, out selArr);
                    if (selArr == null) return false;
                    int oldLen = this.Count;
                    foreach (RenderSelect.RenterSelectObject selobj in selArr)
                        this.AddItem( selobj.Outer() as vdFigure,true,AddItemCheck.RemoveInVisibleEntities );

                    selArr.RemoveAll();
                    // Returns true only if at least one new figure was added. Re-selecting
                    // existing members gives false.
                    return this.Count > oldLen;
                case RenderSelect.SelectingMode.All:
                    // Mode All replaces the current contents. Groups are ignored because every
                    // visible entity is added anyway.
                    this.RemoveAll();
                    Document.PushLayoutFrozenLayers(Document.ActiveLayOut.ActiveViewPort);
                    this.Document.MeterProgress.start("Selecting Entities", arr.Count);
                    foreach (vdFigure fig in arr)
                    {
                        this.Document.MeterProgress.Progress();
                        if (fig.IsVisible())
                            this.AddItem(fig, true, AddItemCheck.Nochecking, true);
                    }
                    this.Document.MeterProgress.stop();
                    Document.PopLayoutFrozenLayers();
                    return true;
                case RenderSelect.SelectingMode.Last:
                    // Last looks at the layout's final entity only. If that one is hidden, it
                    // selects nothing rather than searching further back.
                    if (arr.Count == 0) return false;
                    MiviTro.Professional.vdPrimaries.vdFigure lastFigure = arr[arr.Count - 1];
                    if (!lastFigure.IsVisible()) return false;
                    else return this.AddItem(lastFigure, true, AddItemCheck.Nochecking);
                default:
                    return false;
            }
        }

		#endregion
		#region CreateImages ToImage1 ToImage2
		/// <summary>
        /// Renders the collection of the entities that belong to the selection, into a graphics device drawing surface.
		/// </summary>
        /// <param name="gr">
        /// <para>
        /// The Graphics object.
        /// See <see href="http://msdn.microsoft.com/en-us/library/system.drawing.graphics.aspx">here</see> Graphics Object.
        /// </para>
        /// </param>
        /// <param name="MemoryGraphicsBitmap">
        /// <para>
        /// A Bitmap object that defines a buffer surface where the graphics device will use as  buffer surface for the rendering. This can be null.
        /// See <see href="http://msdn.microsoft.com/en-us/library/system.drawing.bitmap.aspx">here</see> Bitmap Object.
        /// </para>
        /// </param>
        /// <param name="bkcolor">The background color where the entities will be rendered.</param>
        /// <param name="matchingRenderProperties">The vdRender object that defines the mivitro renderer and will perform the rendering process.</param>
        /// <param name="imagesize">The size of the generated image.</param>
        /// <param name="renderingArea">
        /// <para>
        /// The rendering area defines all entities to be framed in the rendering process.
        /// <br></br>
        /// The rendering area(that defines a bounding box) must be expressed in WCS(world coordinate system) units.
        /// <br></br>
        /// Setting the renderingArea null, the bounding box of all the selected objects is calculated and will be framed.
        /// </para>
        /// </param>
        public void RenderToGraphics(System.Drawing.Graphics gr, System.Drawing.Bitmap MemoryGraphicsBitmap, System.Drawing.Color bkcolor, MiviTro.Render.vdRender matchingRenderProperties, Size imagesize, MiviTro.Geometry.Box renderingArea)
        {
            if (this.Document==null) return;
            if(vdRender.IsColorEmpty(bkcolor))
                bkcolor=this.Document.Palette.Background;
            Document.UndoHistory.PushEnable(false);

            MultiRender render=new MultiRender(); 
            render.RenderMode=MiviTro.Render.vdRender.Mode.Wire2d;
            if (matchingRenderProperties!=null)
                render.MatchProperties(matchingRenderProperties);
            render.Display = MiviTro.Render.vdRender.DisplayMode.PRINT_MAX;
            render.UpperLeft = new Point(0, 0);
            render.Width = imagesize.Width;
            render.Height = imagesize.Height;

			Box bx=this.GetBoundingBox();
			render.DrawingExtents=bx;
			if (renderingArea==null)
			{
				// With no area given, it frames the selection's box after mapping it through the
				// render's current matrix.
				renderingArea = new Box(bx);
				renderingArea.TransformBy(render.CurrentMatrix);
			}

			gPoint pt;
            double width = render.GetFittingViewSize(renderingArea, out pt);
            render.ViewSize = width;
            render.ViewCenter = pt;

            render.Palette = this.Document.Palette.AsSystemPalette();

            render.MemoryBitmap = MemoryGraphicsBitmap;
			render.graphics=gr;


            // Without a caller buffer, the Wire2d mode draws straight through GDI+. Other modes
            // get a temporary bitmap that is given to the render and released after Destroy.
            System.Drawing.Bitmap tempBitmap = null;
            System.Drawing.Graphics tempGraphics = null;
            if (MemoryGraphicsBitmap == null)
            {
				if (render.IsWire2d)
					render.RenderMode = vdRender.Mode.Wire2dGdiPlus;
				else 
				{
					render.MemoryBitmap = tempBitmap = new System.Drawing.Bitmap(render.Width, render.Height,BitmapWrapper.DefaultPixelFormat);
					if (gr!=null)
						render.MemoryBitmap.SetResolution(gr.DpiX,gr.DpiY);
					render.graphics = tempGraphics = System.Drawing.Graphics.FromImage(render.MemoryBitmap);
				}
            }
            
            render.Init();
            render.StartDraw(true);

            if (render.Started)
            {
                render.PushClipPerigram(new Matrix(),renderingArea.TogPoints(), MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection); //set clipping
                try
                {
                    // A handler returning true replaces the default background fill or the entity
                    // drawing. Errors are reported, not thrown, so the clip pop and EndDraw still
                    // run.
                    if (!this.Document.RaiseOnDrawBackground(render))
                         render.Clear(bkcolor); // fill in the background with the draw background
                    if (!this.Document.RaiseOnDraw(render))
                        this.Draw(render, this.Document.Lights);	
                    this.Document.RaiseOnDrawAfter(render);
                }
                catch (Exception ex)
                {
                    this.Document.RaiseGenericError("vdSelection.RenderToGraphics", ex.Message);
                }
                render.PopClipPerigram();
                render.EndDraw();
                
            }
            render.Refresh(gr,0, 0);

            // The caller's graphics and bitmap are detached before Destroy so that Destroy does
            // not release them.
            render.graphics = null;
            render.MemoryBitmap=null;
			render.Destroy(false);
            if (tempGraphics != null) tempGraphics.Dispose();
            if (tempBitmap != null) tempBitmap.Dispose();
            Document.UndoHistory.PopEnable();
        }

        /// <summary>
        /// Returns a bitmap representation of the active draw(all entities in the selection).
        /// </summary>
        /// <param name="bkcolor">The draw background color.</param>
        /// <param name="matchingRenderProperties">The render object that will be used for drawing.</param>
        /// <param name="imagesize">The size in Pixels of the image.</param>
        /// <param name="renderingArea">A box that defines the rendering area in world coordinate system. The drawing entities are clipped within this area.</param>
        /// <returns>
        /// <para>
        /// The Bitmap object.
        /// See <see href="http://msdn.microsoft.com/en-us/library/system.drawing.bitmap.aspx">here</see> Bitmap Object.
        /// </para>
        /// </returns>
        public Bitmap ToImage(Color bkcolor, MiviTro.Render.vdRender matchingRenderProperties, Size imagesize, MiviTro.Geometry.Box renderingArea)
        {
            Bitmap res = null;
            if (this.Document == null) return res;

            // Bitmap(width, height, Graphics) takes its resolution from the given graphics, so the
            // image matches that render's device.
            if (matchingRenderProperties!=null && matchingRenderProperties.graphics!=null)
                res = new Bitmap(imagesize.Width, imagesize.Height, matchingRenderProperties.graphics);
            else
                res = new Bitmap(imagesize.Width, imagesize.Height, BitmapWrapper.DefaultPixelFormat);

            Graphics gr = Graphics.FromImage(res);
            if (this.Document != null)
                BitmapWrapper.ApplyRenderQuality(gr, Document.RenderingQuality);

            if (matchingRenderProperties != null && matchingRenderProperties.graphics != null)
                MiviTro.Render.vdRender.MatchGraphicsProperties(gr, matchingRenderProperties.graphics);

            RenderToGraphics(gr, res, bkcolor, matchingRenderProperties, imagesize, renderingArea);
            gr.Dispose();

            return res;
        }

         /// <summary>
        /// Creates a new drawing  from all entities selected in the selection set.
        /// </summary>
        /// <param name="basepoint">The insertion point of the new drawing.</param>
        /// <returns>
        /// A vdDocument object.
        /// See <a href="202f4f18-7d4b-87b5-fe45-5ddc8737e9be.htm" >here</a> for more information.
        /// </returns>
		public vdDocument ToDocument(gPoint basepoint)
		{
			if (this.Count==0)
				return null;
			
		    // Document is used without a null check; an empty selection returns null first.
		    vdDocument doc=Document.CreateFromSelection(this);
			doc.BasePoint=basepoint;
			return doc;
		}

		[EnvironmentPermission(SecurityAction.Assert, Unrestricted = true)]
		[FileIOPermission(SecurityAction.Assert, AllLocalFiles = FileIOPermissionAccess.Read | FileIOPermissionAccess.Write | FileIOPermissionAccess.Append)]
		internal DataObject ToDataObject(Matrix WorldToUserMatrix,gPoint WorldBasePoint,Size ImageSize, vdFileProperties.ClipboardFormats flag)
		{
			System.Windows.Forms.DataObject res=null;
            if ((flag & vdFileProperties.ClipboardFormats.Image) == vdFileProperties.ClipboardFormats.Image)
            {
                if (res == null) res = new vdDataObject();
                System.Drawing.Bitmap bmp = ToImage(Document.ActiveRender.BkColor, Document.ActiveRender, ImageSize, null);
                res.SetImage(bmp);
                System.IO.MemoryStream stm2 = new System.IO.MemoryStream();
                bmp.Save(stm2, System.Drawing.Imaging.ImageFormat.Bmp);

                byte[] bb2 = stm2.ToArray();
                stm2.Close();
                // Skips the first 14 bytes of the saved BMP, the file header, so the Dib format
                // gets only the info header and pixels that DataFormats.Dib expects. For a
                // 100-byte BMP the stream holds bytes 14 to 99, 86 bytes in all.
                stm2 = new System.IO.MemoryStream(bb2, 14, bb2.Length - 14);
                res.SetData(DataFormats.Dib, stm2);
            }
            if ((flag & vdFileProperties.ClipboardFormats.DocumentStream) == vdFileProperties.ClipboardFormats.DocumentStream ||
                (flag & vdFileProperties.ClipboardFormats.FileDrop) == vdFileProperties.ClipboardFormats.FileDrop)
            {
                gPoint pnt = WorldBasePoint;
                if (pnt == null)
                    pnt = this.GetBoundingBox().MidPoint;
                MiviTro.Professional.vdObjects.vdDocument doc = ToDocument(pnt);
                // Moves the copied figures and base point into user coordinates, leaving the
                // source drawing unchanged.
                if (WorldToUserMatrix != null && doc != null)
                {
                    doc.BasePoint = WorldToUserMatrix.Transform(doc.BasePoint);
                    foreach (vdFigure fig in doc.ActiveLayOut.Entities)
                        fig.Transformby(WorldToUserMatrix);
                }

                if (doc == null) return res;
                doc.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
                doc.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
                doc.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
                MemoryStream m_stm = doc.ToStream();
                doc.OnProgress -= new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
                doc.OnProgressStart -= new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
                doc.OnProgressStop -= new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
                doc.Dispose();
                if (m_stm == null) return res;

                if ((flag & vdFileProperties.ClipboardFormats.DocumentStream) == vdFileProperties.ClipboardFormats.DocumentStream)
                {
                    if (res == null) res = new vdDataObject();
                    res.SetData(vdDocument.ClipboardVDMLFormat, m_stm);

                    res.SetData(vdDocument.ClipboardVDMLBytesFormat, m_stm.ToArray());
                }

                if ((flag & vdFileProperties.ClipboardFormats.FileDrop) == vdFileProperties.ClipboardFormats.FileDrop)
                {
                    if (res == null) res = new vdDataObject();

                    //Also provides a file, to support dragging a document in to a shell like explorer
                    string path = Path.GetTempFileName();
                    File.Delete(path);
                    path = Path.GetTempPath() + MiviTro.Professional.Utilities.vdGlobals.GetFileNameWithoutExtension(path);

                    path += ".vdml";

                    // Failures in writing the drop file are ignored, so the data object still
                    // carries any image or stream formats.
                    try
                    {
                        FileStream file = new FileStream(path, FileMode.Create, FileAccess.Write, FileShare.Read);
                        m_stm.WriteTo(file);
                        file.Close();
                        StringCollection strcol = new StringCollection();
                        strcol.Add(path);
                        res.SetFileDropList(strcol);
                    }
                    catch
                    { 
                    
                    }
                }
            }

            return res;
   		}

        class vdDataObject: DataObject
        {
            /// <summary>
            /// The finalizer removes the temporary drop files once the data object is collected.
            /// </summary>
            ~vdDataObject()
            {
                StringCollection strCol = this.GetFileDropList();
                if (strCol == null) return;
                foreach (string str in strCol)
                    if (System.IO.File.Exists(str))
                        System.IO.File.Delete(str);
            }

        }
        #endregion


        #region DoDragDrop
        [Flags]
        [ComVisible(true),TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter)), Editor(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        public enum DragDropEffects
        {
          /// <summary>
          /// The drop target does not accept the data.
          /// </summary>
          None = 0,
          /// <summary>
          /// The data is copied to the drop target.
          /// </summary>
          Copy = 1,
          /// <summary>
          /// The data from the drag source is moved to the drop target.
          /// </summary>
          Move = 2,
          /// <summary>
          /// The data from the drag source is linked to the drop target. 
          /// </summary>
          Link = 4,
          /// <summary>
          /// The target can be scrolled while dragging to locate a drop location that is not currently visible in the drop target.
          /// </summary>
          Scroll = -2147483648,
          /// <summary>
          /// A combination of the Copy, Move, and Scroll effects that indicates that the data is copied, removed from the drag source, and scrolled in the drop target.
          /// </summary>
          All = (Scroll | Move | Copy),
        }
        internal DragDropEffects DoDragDrop(Matrix WorldToUserMatrix, System.Windows.Forms.Control control, DragDropEffects DropEffect,gPoint WorldBasePoint,Size ImageSize, vdFileProperties.ClipboardFormats flag)
        {
            DragDropEffects res = DragDropEffects.None;
            if (control == null) return res;
            // The cursor is restored after building the data, before the modal drag starts.
            Cursor cr = control.Cursor;
            control.Cursor = Cursors.WaitCursor;
            DataObject dobj=this.ToDataObject(WorldToUserMatrix, WorldBasePoint, ImageSize, flag);
            control.Cursor = cr;
            if (dobj == null) return res;
            
            // The local enum shares the values of the Windows Forms DragDropEffects, so the casts
            // in both directions keep the meaning.
            return (DragDropEffects)control.DoDragDrop(dobj, (System.Windows.Forms.DragDropEffects)DropEffect);
        }
        
        #endregion
        void doc_OnProgress(object sender, long percent, string jobDescription)
        {
            if (Document != null) Document.RaiseProgress(percent, jobDescription);
        }
        void doc_OnProgressStop(object sender, string jobDescription)
        {
            if (Document != null) Document.RaiseProgressStop( jobDescription);
        }
        void doc_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            if (Document != null) Document.RaiseProgressStart(jobDescription, meterLimit);
        }

        #region Draw
        /// <summary>
        /// Render all entities in the selection.
        /// </summary>
        /// <param name="render">
        /// <para>
        /// The vdRender object that defines the mivitro renderer and will perform the rendering process.
        /// </para>
        /// </param>
        /// <param name="Lights">The lights that will use for the rendering process.</param>
        public void Draw(vdRender render, vdLights Lights)
        {

            if (this.Count == 0) return;

            vdLayout ownLayout = null;
            if (this[0].Owner != null)
                if (this[0].Owner.Owner != null)
                    ownLayout = this[0].Owner.Owner as vdLayout;


            vdSectionClips vsclips=null;
            if (ownLayout != null)
                vsclips = ownLayout.Sections;

            // Highlight push and pop must stay paired around DrawScene.
            if (mHighLight)
                render.PushHighLightFilter(vdRender.HighLightFilter.On);

            // Draws the selection order as a separate vdEntities list. Section clips come from the
            // layout owning the first figure, so mixed-layout selections use that one's clips.
            vdEntities objList = new vdEntities(this.mList.ArrayItems);

            vdEntities.DrawScene(this.Document, vsclips,Lights,objList,render,true);
			render.ApplyColorPalette();
            if (mHighLight)
                render.PopHighLightFilter();
        }
        #endregion

        #region FilterSelect
        /// <summary>
        /// Selects entities from the drawing using a filter object.
        /// </summary>
        /// <param name="filter">Defines the filter for the selection process.</param>
        /// <param name="applyToXrefs">
        /// <para>
        /// Filter all external drawing entities as well.
        /// </para>
        /// </param>
        public void FilterSelect(vdFilterObject filter,bool applyToXrefs)
        {
            //Remove all selected items into this selection if any (ignore applyToXrefs as if is true will remove external document items as well)
            this.RemoveAll();

            // Figures are added with groups ignored. applyToXrefs doubles as the membership check,
            // so without xrefs a figure reachable twice would throw on the duplicate Id.
            FilterSelect(this.Document, filter, applyToXrefs);
        }

        /// <summary>
        /// Selects entities from the drawing using a filter object. 
        /// </summary>
        /// <param name="filter">Defines the filter for the selection process.</param>
        public void FilterSelect(vdFilterObject filter)
        {
			FilterSelect(filter, false);
        }

		void FilterSelect(MiviTro.Professional.vdObjects.vdDocument doc, vdFilterObject filter, bool applyToXrefs)
        {
            if (doc == null) return;
            foreach (vdFigure fig in doc.Model.Entities)
            {
                if (filter.Matches(fig))
                    this.AddItem(fig, applyToXrefs, AddItemCheck.Nochecking, true);
            }

            foreach (vdLayout layout in doc.LayOuts)
            { 
                foreach (vdFigure fig in layout.Entities)
                {
                    if (filter.Matches(fig))
                        this.AddItem(fig, applyToXrefs, AddItemCheck.Nochecking, true);
                }
            }
            if (filter.NestedObjects)
            {
                foreach (vdBlock bl in doc.Blocks)
                {
                    //Is an external drawing?
                    if (bl.IsXref && bl.ExternalReference != null && doc != bl.ExternalReference)
                    {
                        if (applyToXrefs)
                            FilterSelect(bl.ExternalReference, filter, applyToXrefs);//Recurse again
                        continue;
                    }

                    foreach (vdFigure fig in bl.Entities)
                    {
                        if (filter.Matches(fig))
                            this.AddItem(fig, applyToXrefs, AddItemCheck.Nochecking, true);
                    }
                }
            }
        }
        #endregion

        #region ApplyFilter
        /// <summary>
        /// Selects entities from the drawing using a filter object. 
        /// </summary>
        /// <param name="filter">Defines the filter for the selection process.</param>
        /// <returns>False if the selection source is invalid or empty, true otherwise.</returns>
        public bool ApplyFilter(vdFilterObject filter)
        {
            if (filter == null) return false;

            MiviTro.Generics.vdArray<vdFigure> lst = new MiviTro.Generics.vdArray<vdFigure>();

            foreach (vdFigure fig in this)
            {
                if (filter.Matches(fig))
                    lst.AddItem(fig);
            }

            // Matching figures are gathered first because the selection cannot change while it is
            // enumerated. RemoveAll then fires removal events for every member, including those
            // added back.
            this.RemoveAll();

            foreach (vdFigure fig in lst)
            {
                AddItem(fig, false, AddItemCheck.Nochecking, true);
            }
            return true;
        }
        #endregion


        /// <summary>
		/// Returns an array of vdFigures.
		/// </summary>
		public vdFigure[] ToArray()
		{
			vdFigure[] outfigs=new vdFigure[this.Count];
			// Copies only the first Count slots; ArrayItems may be larger than Count.
			System.Array.Copy(this.mList.ArrayItems,outfigs,this.Count);
			return outfigs;
		}


		#region ISerializable Members

		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			base.GetTableDependecies (args);
			if (args.IsObjectFound) return;
			foreach(object obj in this)
			{
				((vdFigure)obj).GetTableDependecies(args);
				if (args.IsObjectFound) return;
			}
		}

        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            mList.Serialize(serializer);
        }

        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "_Item" && value != null)
            {
                // Deserialized items go through AddItem, so groups, filters and events apply as on
                // a live add.
                this.AddItem((vdFigure)value,false,AddItemCheck.Nochecking);
                return true;
            }
            if (mList.DeSerialize(deserializer, fieldname, value))
                return true;
            return false;
        }

		#endregion
		#region IvdSelection Members

        public void AddItem(object value)
        {
            this.Add(value);
        }

		#endregion

	

        #region IvdObjectCollection implicit interface
        bool IvdObjectCollection.RemoveItem(object item)
        {
            return this.RemoveItem(item as MiviTro.Professional.vdPrimaries.vdFigure);
        }

        bool IvdObjectCollection.FindItem(object item)
        {
            return this.FindItem(item as MiviTro.Professional.vdPrimaries.vdFigure);
        }

        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        int IvdObjectCollection.GetObjectRealPosition(object item)
        {
            return mList.GetObjectRealPosition(item as MiviTro.Professional.vdPrimaries.vdFigure);
        }

        void IvdObjectCollection.InsertAt(int index, object item)
        {
            this.InsertAt(index, item as MiviTro.Professional.vdPrimaries.vdFigure);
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

        #region IItemTypeCollection Members

        System.Type MiviTro.Generics.IItemTypeCollection.ItemType
        {
            get { return typeof(MiviTro.Professional.vdPrimaries.vdFigure); }
        }

        #endregion
    }

}

namespace MiviTro.Professional.vdCollections
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;

    //-------------------------------------------------------------------------------------------
    class vdStringEqualityComparer:IEqualityComparer<string>
    {
        /// <summary>
        /// The comparison ignores case. GetHashCode lowers the string so that equal keys hash
        /// alike.
        /// </summary>
        public bool Equals(string x, string y)
        {
            return string.Compare(x, y, true) == 0;
        }

        /// <summary>
        /// obj must not be null, because ToLower is called on it.
        /// </summary>
        public int GetHashCode(string obj)
        {
            return obj.ToLower().GetHashCode();

        }
    }
    //-------------------------------------------------------------------------------------------


    /// <summary>
    /// vdPolyCurves class represent a composite SetCurves.SetCurves consist of <see cref="IvdObjectCollection.Count">n</see>  <see cref="vdCurves"/>  objects.
    /// </summary>
    /// <remarks>Acad counterparts(AcDbCurves,AcDbSetCurves class).</remarks>
    [System.ComponentModel.TypeConverter()]
    [System.ComponentModel.Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [MiviTro.Serialize.GlobalizedCategory(MiviTro.Serialize.GlobalizedCategories.Collections)]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IvdPolyCurves))]
    [System.Runtime.InteropServices.Guid("A48343C9-5CE1-4CD6-80F1-5720FDBF4C3F")]
    public sealed class vdPolyCurves : vdObjects.vdBaseObject
                                       ,System.Collections.IEnumerable
                                       , IvdObjectCollection
                                       , IvdObjectCollectionAddItem
                                       , MiviTro.Generics.IItemTypeCollection
                                       , IvdPolyCurves
                                       , MiviTro.Serialize.IScriptSerializeArray
                                       , IvdCollectionMove
                                       , vdPrimaries.ICompareHash
    {
        public const string classname = "vdPolyCurves";        
        /// <summary>
        /// Maps item Id to item and mirrors mList for fast membership tests. Every add, insert and
        /// remove path updates both.
        /// </summary>
        Dictionary<int, object> mdictionary = new Dictionary<int, object>();
        /// <summary>
        /// Counts the children whose IsCurveDepend is true. It is kept in step on add, insert and
        /// remove, and reset by RemoveAll.
        /// </summary>
        private uint mNumCurveFigs = 0;
        private MiviTro.Generics.vdArray<vdCurves> mList = new MiviTro.Generics.vdArray<vdCurves>();

        internal bool IsCurveDepend
        {
            get
            {
                // True while at least one child is curve-dependent, so the flag propagates up from
                // the children.
                return (this.mNumCurveFigs==0)?false:true;
            }
        }

        /// <summary>
        /// The element type vdCurves
        /// </summary>
        /// <seealso cref="MiviTro.Generics.IItemTypeCollection"/>
        [System.ComponentModel.Browsable(false)]
        public Type ItemType
        {
            get { return typeof(vdCurves); }
        }

        /// <summary>
        /// Defines that if this vdPolyCurves is complex.Complex means clipped and creates holes.
        /// </summary>
        /// <returns></returns>
        public bool IsComplexOperation()
        {
            // A single path holding a single curve is never complex. With several paths, any
            // Operation other than XOr makes it complex. Every other case falls back to hatch
            // validity. An empty collection counts as hatch valid, so it is not complex.
            if(this.Count==1)
            {
                if(this[0].Count==1)
                {
                    return false;
                }
            }

            if(this.Count>1)
            {
                foreach (vdCurves item in this)
                {
                    if(item.Operation!= MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr)
                    {                        
                        return true;
                    }
                }
            }

            return !this.IsHatchValid();
        }

        /// <summary>
        /// Gets array with not deleted items.
        /// </summary>
        /// <returns>Array with not deleted items.</returns>
        public Array GetNotDeletedItems()
        {
            // The first pass counts the undeleted items so the array is created at exactly that
            // size. The second pass fills it in the same order.
            int count=0;
            foreach(vdCurves item in this)
                if(!item.Deleted)
                    count++;

            Array result=Array.CreateInstance(typeof(vdCurves),count);
            count=0;
            foreach(vdCurves item in this)
                if(!item.Deleted)
                {
                    result.SetValue(item,count);
                    count++;
                }
            return result;
        }

        public override string ToString()
        {
            return this.Count.ToString()+" Items";
        }

        internal override bool SetDocument(vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdCurves curves in this)
            {
                curves.SetDocument(document, isDocumentUnregister);
            }

            return true;
        }
        /// <summary>
        /// Creates a new empty vdPolyCurves.
        /// </summary>
        /// <seealso cref="vdPolyCurves(vdCurves[])"/>
        public vdPolyCurves()
        {

        }
        /// <summary>
        /// Creates a new vdPolyCurves and inserts  items to it.
        /// </summary>
        /// <param name="items">array of vdCurves items must be inserted into vdPolyCurves</param>
        public vdPolyCurves(vdCurves[] items)
        {
            foreach (vdCurves fig in items)
            {
                this.AddItem(fig);
            }
        }
        /// <summary>
        /// Returns the IEnumerator interface of the vdPolyCurves  class.
        /// </summary>
        /// <returns>IEnumerator interface</returns>
        public System.Collections.IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        /// <summary>
        /// Returns the vdCurves that belongs with the given index.
        /// </summary>
        /// <param name="index">index [0,<see cref="IvdObjectCollection.Count"/>) of the PolyCurves. </param>
        /// <returns>vdCurves </returns>
        public vdCurves this[int index]
        {
            get { return this.mList[index]; }
        }

        /// <summary>
        /// Returns the total count of the objects , in the collection.
        /// </summary>
        public int Count
        {
            get { return this.mList.Count; }
        }
        public override void InternalSetOwner(vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Children take this collection as owner only while the collection itself has one.
            // Passing null detaches the children too.
            vdObjects.vdBaseObject setowner = (owner == null) ? null : this;
            foreach (vdCurves item in this)
            {
                item.InternalSetOwner(setowner);
            }
        }

        /// <summary>
        /// finds the specified item.
        /// </summary>
        /// <param name="item">item to find.</param>
        /// <returns>true if the item is found,flase otherwise.</returns>
        public bool FindItem(vdCurves item)
        {
            if (item == null)
                return false;
            return this.mdictionary.ContainsKey(item.Id);
        }
        private bool InternalAddItem(vdCurves value,bool checkExist)
        {
            // Order of steps: null and duplicate checks, then the document's veto, then the
            // dictionary, counter and list. A veto returns before anything is stored.
            if (value == null) return false;                      
            if (checkExist)
                if (this.FindItem(value))
                {
                    MiviTro.Professional.Exceptions.DublicateItemInCollection.Execute(value, this.Document);
                    return false;
                }


            if (this.Document != null && this.IsDocumentRegister)
            {
                if (!this.Document.RaiseOnAddItem(value))
                    return false;
            }


            
            // Dictionary.Add throws on a repeated Id. With checkExist false the caller must
            // guarantee the item is not already present.
            this.mdictionary.Add(value.Id, value);
            if(value.IsCurveDepend)
                this.mNumCurveFigs+=1;

            return this.mList.AddItem(value);
        }

        /// <summary>
        /// Adds a new item to the end of the SetCurves.
        /// </summary>
        /// <param name="value">vdCurves item to add</param>
        public void AddItem(vdCurves value)
        {
            if(!this.InternalAddItem(value, true))
                return;
            // Owner and document are set only after the item is stored, so a rejected item keeps
            // its previous owner.
            value.InternalSetOwner(this);
            value.SetDocument(this.Document, !this.IsDocumentRegister);

            // Records Deleted=true as the undo state, so undoing the add marks the item deleted.
            if (this.Document != null)//if it is undoable
                value.AddHistoryEx("Deleted", true);

            if (this.Document != null && this.IsDocumentRegister)
                this.Document.RaiseOnAfterAddItem(value);
        }
        /// <summary>
        /// Adds a shallow copy of the <i>item</i> vdCurves object to the collection.
        /// </summary>
        /// <param name="item">vdCurves object to add , to the vdPolyCurves </param>        
        public void Add(object item)
        {
            this.AddItem((item as vdCurves));
        }
        /// <summary>
        /// Removes all objects in the collection.
        /// </summary>
        public void RemoveAll()
        {
            if (this.mList == null) return;

            // Only items owned by this collection are detached. Items owned elsewhere keep their
            // owner.
            foreach (vdCurves item in this)
            {
                if (item.Owner == this)
                    item.InternalSetOwner(null);
            }
            this.mdictionary.Clear();
            this.mList.RemoveAll();
            this.mNumCurveFigs = 0;
        }

        /// <summary>
        /// Removes a item from the collection if it is existing.
        /// </summary>
        /// <param name="Object">Object to remove. </param>
        /// <returns>true if the object is removed,false otherwise. </returns>
        public bool RemoveItem(vdCurves Object)
        {
            if (!this.FindItem(Object))
                return false;

            this.mdictionary.Remove(Object.Id);
            if(Object.IsCurveDepend)
                this.mNumCurveFigs -= 1;

            bool ret = this.mList.RemoveItem(Object);
            if (ret)
                if (Object.Owner == this)
                    Object.InternalSetOwner(null);
            return ret;
        } 
        /// <summary>
        /// Removes an item from the collection with the given index.
        /// </summary>
        /// <param name="Index">Index of the item.</param>
        public void RemoveAt(int Index)
        {
            // The index is validated before any state changes, so a bad index leaves the
            // dictionary and counter intact.
            if (!this.mList.IsValidRemoveIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");            
            vdCurves obj = this[Index];
            this.mdictionary.Remove(obj.Id);
            if(obj.IsCurveDepend)
                this.mNumCurveFigs -= 1;

            if (obj.Owner == this)
                obj.InternalSetOwner(null);

            this.mList.RemoveAt(Index);
        }
        bool IvdCollectionMove.Move(int from, int to)
        {
            // Both indexes must be existing positions, and to is applied after the removal.
            // Example: A,B,C with Move(0,2) gives B,C,A. Membership does not change, so the
            // dictionary is untouched.
            if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to))
                return false;

            vdCurves item = this[from];
            mList.RemoveAt(from);
            mList.InsertAt(to,item);
            return true;

        }
        /// <summary>
        /// Sets an item of the collection to be shown either in the front or in  the back of the others.
        /// </summary>
        /// <param name="Object">Object to the set order</param>
        /// <param name="ToBack">true to set the object Front,false to set Back.</param>
        public void ChangeOrder(vdCurves Object, bool ToBack)
        {
            // The history records the target position before the list is reordered: 0 for back,
            // Count-1 for front.
            ObjectPosition.AddObjectPositionHistory(Object, ToBack?0:this.Count-1, this);
            this.mList.ChangeOrder(Object, ToBack);
        }
        /// <summary>
        /// Makes the index dictionary.Generates a map for faster searching.
        /// </summary>
        /// <seealso cref="MiviTro.Generics.vdArray.MakeIndexDictionary"/>
        public void MakeIndexDictionary()
        {
            this.mList.MakeIndexDictionary();
        }

        /// <summary>
        /// Clears the index dictionary.
        /// </summary>
        /// <seealso cref="MiviTro.Generics.vdArray.ClearIndexDictionary"/>
        public void ClearIndexDictionary()
        {
            this.mList.ClearIndexDictionary();
        }

        /// <summary>
        /// Swaps the two items.
        /// </summary>
        /// <param name="Object1">the first item</param>
        /// <param name="Object2">the second item</param>
        /// <returns>true if the item order is swaped,false if the input objects are not found in the collection or the collection order is not changed.</returns>
        public bool swap(vdCurves Object1, vdCurves Object2)
        {
           return this.mList.Swap(Object1, Object2);
        }
        /// <summary>
        /// Inserts an item to a specified index in the collection.
        /// </summary>
        /// <param name="Index">Index of the item in the collection.</param>
        /// <param name="Object">The object that will be inserted.</param>
        public void InsertAt(int Index, vdCurves Object)
        {
            // Index may equal Count, which appends. An item already present is silently ignored.
            // Unlike AddItem, this raises no document add events and records no Deleted history.
            if (!this.mList.IsValidInsertIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");            
            if (this.FindItem(Object))
                return;
            this.mdictionary.Add(Object.Id, Object);
            if(Object.IsCurveDepend)
                this.mNumCurveFigs += 1;

            this.mList.InsertAt(Index, Object);
            // The inserted item takes this collection as owner only when the collection itself is
            // owned.
            if (this.Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(this.Document, !this.IsDocumentRegister);
        }
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            // Only undeleted items are counted, so _Count matches the number of _Item records
            // written below.
            int count = 0;
            foreach (vdCurves item in this)
                if (!item.Deleted)
                    count++;
            serializer.Serialize(count, "_Count");

            foreach (vdCurves item in this)
                if (!item.Deleted)
                    serializer.Serialize(item, "_Item");

        }

        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value) == true) return true;
            if (fieldname == "_Item" && value != null)
            {
                // Items are re-added through AddItem, so loading runs the duplicate checks and
                // document events. Unknown fields go to mList.
                this.AddItem((vdCurves)value);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }



        /// <summary>
        /// Removes an item from the collection if it is existing.
        /// </summary>
        /// <param name="item">Object to be removed. </param>
        /// <returns>true if the object is removed,false otherwise. </returns>
        public bool RemoveItem(object item)
        {
            return RemoveItem(item as vdCurves);                  
        }


        /// <summary>
        /// Adds a new item to the end of the collection.
        /// </summary>
        /// <param name="value">object to add.</param>
        public void AddItem(object value)
        {
            AddItem(value as vdCurves);            
            
        }

        /// <summary>
        /// Finds the specified item in the collection.
        /// </summary>
        /// <param name="item">item to find.</param>
        /// <returns>true if found,false otherwise.</returns>
        public bool FindItem(object item)
        {
            return FindItem(item as vdCurves);
        }

        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        /// <summary>
        /// Gets the real position of the object in the collection.
        /// </summary>
        /// <param name="item">object to find.</param>
        /// <returns>
        /// Item index.
        /// </returns>
        public int GetObjectRealPosition(object item)
        {
            return this.mList.GetObjectRealPosition(item as vdCurves);            
        }

        /// <summary>
        /// Inserts a vdCurves object in the specified index in the set.
        /// </summary>
        /// <param name="index">position for insertion.</param>
        /// <param name="item">object to insert.</param>
        public void InsertAt(int index, object item)
        {
            this.InsertAt(index,item as vdCurves);
        }


        /// <summary>
        /// Checks if the Set is a valid hatch.
        /// Firstly validates each path with the path Hatch Validataion
        /// Secondly validates that the each path has a common edge with the path after and before
        /// </summary>
        /// <returns></returns>
        public bool IsHatchValid()
        {
            double equaliry = 0.00001;
            return this.IsHatchValid(equaliry);
     
        }

        bool IsHatchValid(double equality)
        {
            // The global tolerances are saved, forced to 0.00001 for the nested checks, and
            // restored in finally, even on an early return.
            double oldequal = MiviTro.Geometry.Globals.DefaultLinearEquality;
            double oldpequal = MiviTro.Geometry.Globals.DefaultPointEquality;
            MiviTro.Geometry.Globals.DefaultLinearEquality = 0.00001;
            MiviTro.Geometry.Globals.DefaultPointEquality = 0.00001;
            try
            {
                foreach (vdCurves path in this)
                {
                    if (!path.IsHatchValid(equality))
                        return false;
                }
                return true;

            }
            finally
            {
                MiviTro.Geometry.Globals.DefaultLinearEquality = oldequal;
                MiviTro.Geometry.Globals.DefaultPointEquality = oldpequal;
            }
        }
        /// <summary>
        /// Tries to Make the Hatch Valid.Valid Hatch is a closed PolyCurves wtih Operation the MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr for the first and subtract for the others each CCW
        /// </summary>
        public void MakeHatchValid()
        {
            // More paths than grHatch.TotalCountourSegments leaves the collection untouched. The
            // check runs before the global tolerances are changed, so nothing needs restoring.
            if (this.Count > MiviTro.DrawElements.grHatch.TotalCountourSegments)
                return;
            
            double equal=0.00001;
            double oldequal=MiviTro.Geometry.Globals.DefaultLinearEquality;
            double oldpequal=MiviTro.Geometry.Globals.DefaultPointEquality;
            MiviTro.Geometry.Globals.DefaultLinearEquality = 0.00001;
            MiviTro.Geometry.Globals.DefaultPointEquality = 0.00001;

            try
            {
                bool alllines=true;

                #region Separates Hatch Valid Paths and Invalid Paths, and finds if all segments are lines
                vdSelection invalidSet = new vdSelection();
                vdPolyCurves validSet = new vdPolyCurves();
                foreach (vdCurves path in this)
                {
                    // Returning here still runs the finally block, so the tolerances are restored.
                    // Paths already visited in this loop may have been rewritten by Validate and
                    // stay that way.
                    if (path.Count > MiviTro.DrawElements.grHatch.TotalCountourSegments)
                        return;

                    // Validate may replace the path's contents with one closed polyline. So the
                    // hatch check below sees the joined form, not the original segments.
                    path.Validate();
                    if (!path.IsHatchValid(equal))
                    {
                        // Zero-length segments are dropped so they cannot take part in joining.
                        // Only non-line segments clear alllines, which picks the joining method
                        // below.
                        foreach (vdFigures.vdCurve entity in path)
                            if (!MiviTro.Geometry.Globals.AreEqualLength(entity.Length(), 0))
                            {
                                invalidSet.AddItem(entity, false, vdSelection.AddItemCheck.Nochecking);
                                if(!(entity is MiviTro.Professional.vdFigures.vdLine))                                
                                    alllines=false;                                
                            }
                        // Despite its name, validSet collects the paths that failed the check.
                        // Their segments were copied into invalidSet, and the paths are removed
                        // from this collection below.
                        validSet.AddItem(path);
                    }
                }
                #endregion 
               
                #region Connects the Invalid Paths to be Hatch Valid
                if (invalidSet.Count != 0)
                {                    
                    // The failing paths are removed before the rebuilt paths are appended. Paths
                    // that passed the check keep their positions at the front.
                    foreach (vdCurves path in validSet)
                        RemoveItem(path);
                    // When every segment is a line, segments are added uniquely within the
                    // tolerance, so overlapping duplicates collapse. getJoinCurves then chains
                    // them into vertex lists.
                    if (alllines)
                    {
                        MiviTro.Geometry.linesegments lSegments = new MiviTro.Geometry.linesegments();
                        foreach (vdFigures.vdLine line in invalidSet)
                            lSegments.AddUnique(new MiviTro.Geometry.linesegment(line.StartPoint, line.EndPoint), equal);

                        foreach (MiviTro.Geometry.gPoints vertexes in lSegments.getJoinCurves(equal))
                        {
                            vertexes.RemoveEqualPoints();
                            vdFigures.vdPolyline polyline = new MiviTro.Professional.vdFigures.vdPolyline();
                            polyline.VertexList = new MiviTro.Geometry.Vertexes(vertexes);
                            vdCurves newcurve=new vdCurves();
                            // The new vdCurves is added to this collection before it receives the
                            // polyline. Its owner and document are therefore set when the polyline
                            // is added to it.
                            AddItem(newcurve);
                            newcurve.AddItem(polyline);
                        }                        
                    }
                    else
                    {                        
                        vdEntities tryagain = new vdEntities();
                        // Each pass joins as many remaining segments as it can into one closed
                        // polyline, then drops the used segments from invalidSet. The loop stops
                        // when a pass joins nothing.
                        do
                        {
                            MiviTro.Professional.vdFigures.vdPolyline polyline = new MiviTro.Professional.vdFigures.vdPolyline();
                            tryagain = polyline.JoinEntities(invalidSet, equal, true, false);
                            if (tryagain.Count == 0)
                                break;                            
                            polyline.VertexList.RemoveEqualPoints();
                            polyline.VertexList.makeClosed();
                            vdCurves newcurve=new vdCurves();
                            AddItem(newcurve);
                            newcurve.AddItem(polyline); 
                            foreach (vdPrimaries.vdFigure fig in tryagain)
                                invalidSet.RemoveItem(fig);
                        }
                        while (tryagain.Count > 0);

                        // Segments that could never be joined each get a path of their own, so no
                        // geometry is lost.
                        foreach (object item in invalidSet)
                        {
                            MiviTro.Professional.vdFigures.vdCurve curve =item as MiviTro.Professional.vdFigures.vdCurve;
                            if (curve == null)
                                continue;
                            vdCurves newcurve = new vdCurves();
                            AddItem(newcurve);
                            newcurve.AddItem(curve);
                        }
                    }
                }
                #endregion
            }
            finally
            {
                MiviTro.Geometry.Globals.DefaultLinearEquality = oldequal;
                MiviTro.Geometry.Globals.DefaultPointEquality = oldpequal;
            }
           
        }

        /// <summary>
        /// Clone the vdPolyCurves object and its items.
        /// </summary>
        /// <returns>A deep copy of vdPolyCurves.</returns>
        public vdPolyCurves Clone()
        {
            // The copy carries this document through SetUnRegisterDocument. AddItem raises
            // document events only when IsDocumentRegister holds.
            vdPolyCurves res = new vdPolyCurves();
            res.SetUnRegisterDocument(this.Document);
            foreach (vdCurves item in this)
                res.AddItem(item.Clone());
            return res;
        }

        public int GetCompareHashCode()
        {
            // A result of 0 means "not comparable": either the collection exceeds
            // CompareCollectionLimit (a limit of 0 or less disables this), or a child returned 0.
            // Example with child hashes 5 and 7: (17*31+5)*31+7 = 16499. Multiplication wraps on
            // overflow in the default unchecked context.
            if (MiviTro.Geometry.Globals.CompareCollectionLimit > 0 && Count > MiviTro.Geometry.Globals.CompareCollectionLimit)
                return 0;
            int hash = 17;
            for (int i = 0; i < Count; i++)
            {
                int itemhash = this[i].GetCompareHashCode();
                if (itemhash == 0)
                    return 0;
                hash = hash * 31 + itemhash;
            }
            return hash;
        }

    }
}

namespace MiviTro.Professional.vdCollections
{
    using System;

    using vdObjects;
    using vdPrimaries;
    using vdFigures;
    using Constants;
    using Serialize;
    using MiviTro.Geometry;

    /// <summary>
    /// vdCurves represent a composite curve.vdCurves consist of <see cref="IvdObjectCollection.Count">n</see>  <see cref="vdCurve"/>  objects.
    /// </summary>
    /// <remarks>Acad counterparts(AcDbCurves,AcDbAcDbCurves class).</remarks>
    [System.ComponentModel.TypeConverter()]
    [System.ComponentModel.Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [MiviTro.Serialize.GlobalizedCategory(GlobalizedCategories.Collections)]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IvdCurves))]
    [System.Runtime.InteropServices.Guid("1129EB9A-DDFF-487E-B331-3EAD366A79FF")]
    public sealed class vdCurves : vdObjects.vdBaseObject
                                   , System.Collections.IEnumerable
                                   , IvdObjectCollection
                                   , IvdObjectCollectionAddItem
                                   , MiviTro.Generics.IItemTypeCollection
                                   , IvdDeleted
                                   , IvdCurves
                                   , MiviTro.Serialize.IScriptSerializeArray
                                   , IvdCollectionMove
                                   , vdPrimaries.ICompareHash
    {
        public const string classname = "vdCurves";        
        /// <summary>
        /// Counts curve-dependent children. It is kept in step on add, insert and remove, and reset
        /// by RemoveAll.
        /// </summary>
        private uint mNumCurveFigs = 0;
        Generics.vdArray<vdCurve> mList = new Generics.vdArray<vdCurve>();
        internal bool IsCurveDepend
        {
            get
            {
                return (this.mNumCurveFigs == 0) ? false : true;
            }
        }
        /// <summary>
        /// The element type vdCurves
        /// </summary>
        /// <seealso cref="MiviTro.Generics.IItemTypeCollection"/>
        [System.ComponentModel.Browsable(false)]
        public Type ItemType 
        {
            get 
            {
                return typeof(vdCurve);
            }
        }


        /// <summary>
        /// Gets array with not deleted items.
        /// </summary>
        /// <returns>Array with not deleted items.</returns>
        public Array GetNotDeletedItems()
        {
            int count = 0;
            foreach (vdCurve item in this)
                if (!item.Deleted)
                    count++;

            Array result = Array.CreateInstance(typeof(vdCurve), count);
            count = 0;
            foreach (vdCurve item in this)
                if (!item.Deleted)
                {
                    result.SetValue(item, count);
                    count++;
                }
            return result;
        }

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdCurve figure in this)
            {
                figure.SetDocument(document, isDocumentUnregister);
            }

            return true;
        }
        System.Collections.Generic.Dictionary<int, object> mdictionary = new System.Collections.Generic.Dictionary<int, object>();
        /// <summary>
        /// New paths default to XOr. This is also the scripted default given on Operation.
        /// </summary>
        MiviTro.Geometry.GpcWrapper.ClippingOperation operation = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr;
       
        bool mDeleted;
        #region IvdDeleted
        /// <summary>
        /// Gets or sets a value that defines if an Entity object is deleted.When UnDo is called for the document object that contain this poject will be until is  restored.
        /// </summary>
        /// <seealso cref="IvdDeleted"/>
        [System.ComponentModel.Browsable(false)]
        public bool Deleted
        {
            get { return this.mDeleted; }
            set
            {
                // Setting the same value again does nothing. A veto from RaiseOnBeforeModify
                // leaves the flag unchanged. History is recorded before the field changes so it
                // can be undone.
                if (this.mDeleted == value)
                    return;
                if (!RaiseOnBeforeModify("Deleted", value))
                    return;
                this.AddHistory("Deleted", value);
                this.mDeleted = value;
                this.RaiseOnAfterModify("Deleted");
            }
        }
        #endregion
		

        /// <summary>
        /// Get/Set the Clipping type for the vdCurves object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory(MiviTro.Serialize.GlobalizedCategories.Misc)]
        [MiviTro.Serialize.GlobalizedDisplayName("Operation")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the Clipping type for the vdCurves object.")]
        [MiviTro.Serialize.ScriptSerialize(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr)]
        public MiviTro.Geometry.GpcWrapper.ClippingOperation Operation
        {
            get { return this.operation; }
            set { this.operation = value; }
        }

        public override string ToString()
        {
            return this.Count.ToString()+" Items";
        }
        /// <summary>
        /// Creates a new empty vdCurves.
        /// </summary>
        /// <seealso cref="vdCurves(vdCurve[])"/>
        public vdCurves()
        {

        }
        /// <summary>
        /// Creates a new vdCurves and inserts  items to it.
        /// </summary>
        /// <param name="items">array of vdCurve items must be inserted into vdCurves</param>
        public vdCurves(vdCurve[] items)
        {
            foreach (vdCurve fig in items)
            {
                this.AddItem(fig);
            }
        }
        /// <summary>
        /// Returns the IEnumerator interface of the vdCurves  class.
        /// </summary>
        /// <returns>IEnumerator interface</returns>
        public System.Collections.IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        /// <summary>
        /// Returns the vdCurve that belongs with the given index.
        /// </summary>
        /// <param name="index">index [0,<see cref="IvdObjectCollection.Count"/>) of the Curves. </param>
        /// <returns>vdCurve </returns>
        public vdCurve this[int index]
        {
            get { return this.mList[index]; }
        }

        /// <summary>
        /// Returns the total count of the objects , in the collection.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public int Count
        {
            get { return this.mList.Count; }
        }

        /// <summary>
        /// The array of vdCurves that are in the collection.
        /// </summary>
        public vdCurve[] Items
        {
            get
            {
                vdCurve[] result = new vdCurve[this.Count];
                // Returns a copy so callers cannot change the internal storage. Only Count items
                // are copied because the backing array may be longer.
                System.Array.Copy(this.mList.ArrayItems, 0, result,0 , this.Count);
                return result;
            }

        }
        public override void InternalSetOwner(vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdObjects.vdBaseObject setowner = (owner == null) ? null : this;
            foreach (vdCurve item in this)
            {
                item.InternalSetOwner(setowner);
            }
        }

        /// <summary>
        /// finds the specified item.
        /// </summary>
        /// <param name="item">item to find.</param>
        /// <returns>true if the item is found,flase otherwise.</returns>
        public bool FindItem(vdCurve item)
        {
            if (item == null)
                return false;
            return this.mdictionary.ContainsKey(item.Id);

        }
        private bool InternalAddItem(vdCurve value,bool checkExist)
        {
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

            
            this.mdictionary.Add(value.Id, value);
            if(value.IsCurveDepend)
                this.mNumCurveFigs+=1;
            return this.mList.AddItem(value);
        }

        /// <summary>
        /// Adds a new item to the end of the Curves.
        /// </summary>
        /// <param name="value">vdCurve item to add</param>
        public void AddItem(vdCurve value)
        {
            if(!this.InternalAddItem(value,true))
                return;
            value.InternalSetOwner(this);
            value.SetDocument(this.Document, !this.IsDocumentRegister);

            if (this.Document!=null)//if it is undoable
                value.AddHistoryEx("Deleted", true);
                    
            if (this.Document != null && this.IsDocumentRegister)
                this.Document.RaiseOnAfterAddItem(value);               
        }

        /// <summary>
        /// Adds a shallow copy of the <i>item</i> vdCurve object to the collection.
        /// </summary>
        /// <param name="item">vdCurve object to add , to the vdCurves </param>     
        public void Add(object item)
        {
            this.AddItem((item as vdCurve));
        }
        /// <summary>
        /// Removes all objects in the collection.
        /// </summary>
        public void RemoveAll()
        {
            if (this.mList == null) return;
            
            foreach (vdCurve item in this)
            {
                if (item.Owner == this)
                {
                    item.InternalSetOwner(null); 
                    // Items owned by this collection also have their handle reset to 0 when
                    // detached.
                    item.Handle.InternalSetValue(0);
                }
            }
            this.mdictionary.Clear();
            this.mList.RemoveAll();
            this.mNumCurveFigs = 0;
        }

        /// <summary>
        /// Removes a item from the colletion if it is existing.
        /// </summary>
        /// <param name="Object">Object to remove. </param>
        /// <returns>true if the object is removed,false otherwise. </returns>        
        public bool RemoveItem(vdCurve Object)
        {
            if (!this.FindItem(Object))
                return false;
            this.mdictionary.Remove(Object.Id);
            if (Object.IsCurveDepend)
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
            if (!this.mList.IsValidRemoveIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            vdPrimaries.vdFigure obj = this[Index];
            this.mdictionary.Remove(obj.Id);
            if(obj.IsCurveDepend)
                this.mNumCurveFigs -= 1;
            if (obj.Owner == this)
                obj.InternalSetOwner(null);
            this.mList.RemoveAt(Index);
        }
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to))
                return false;

            vdCurve item = this[from];
            mList.RemoveAt(from);
            mList.InsertAt(to, item);
            return true;

        }

        /// <summary>
        /// Sets an item of the collection to be shown either in the front or in  the back of the others.
        /// </summary>
        /// <param name="Object">Object to the set order</param>
        /// <param name="ToBack">true to set the object Front,false to set Back.</param>
        public void ChangeOrder(vdCurve Object, bool ToBack)
        {
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : this.Count-1, this);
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
        public bool swap(vdCurve Object1, vdCurve Object2)
        {
           return this.mList.Swap(Object1, Object2);
        }
        /// <summary>
        /// Inserts an item to a specified index in the collection.
        /// </summary>
        /// <param name="Index">Index of the item in the collection.</param>
        /// <param name="Object">The object that will be inserted.</param>
        public void InsertAt(int Index, vdCurve Object)
        {
            if (!this.mList.IsValidInsertIndex(Index))
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");            

            if (this.FindItem(Object))
                return;
            this.mdictionary.Add(Object.Id, Object);
            if(Object.IsCurveDepend)
                this.mNumCurveFigs+=1;
            this.mList.InsertAt(Index, Object);
            if (this.Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(this.Document, !this.IsDocumentRegister);
        }
        /// <summary>
        /// Make ready for re-draw   all of the items of the collection.
        /// </summary>
        public void Update()
        {
            foreach (vdCurve item in this)
                item.Update();
        }
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(operation, "operation");
            int count = 0;
            foreach (vdCurve item in this)
                if (!item.Deleted)
                    count++;
            serializer.Serialize(count, "_Count");
            foreach (vdCurve item in this)
                if (!item.Deleted)
                    serializer.Serialize(item, "_Item");

        }

        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value) == true) return true;
            if (fieldname == "operation")
            {
                // value must be a boxed ClippingOperation; the cast throws otherwise.
                this.operation = (MiviTro.Geometry.GpcWrapper.ClippingOperation)value;
                return true;
            }
            if (fieldname == "_Item" && value != null)
            {
                // A proxy figure is expanded into its drawn children. Children that are not
                // vdCurve become null and AddItem ignores them.
                vdProxyFigure fig = value as vdProxyFigure;
                if (fig != null)
                {
                    foreach (vdFigure child in fig.DrawEntities)
                    {
                        this.AddItem(child as vdCurve);
                    }
                }
                else
                    this.AddItem(value as vdCurve);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }
        /// <summary>
        /// Checks if the Entity is a valid hatch.
        /// Firstly validates each Vdcurves with VDGeom.IsHatchValid.
        /// Secondly validates that the each path has a common edge with the path after and before
        /// </summary>
        /// <returns></returns>
        internal bool IsHatchValid(double equality)
        {
            // An empty path is invalid. A valid path starts and ends at the same point within
            // equality, has no zero-length segment, and each segment starts where the previous one
            // ended. Example: lines (0,0)-(1,0), (1,0)-(1,1), (1,1)-(0,0) pass.
            if (this.Count == 0)
                return false;
            gPoint startpoint = this[0].getStartPoint();
            gPoint endpoint = this[this.Count - 1].getEndPoint();

            if (!startpoint.AreEqual(endpoint, equality))
                return false;
            if (MiviTro.Geometry.Globals.AreEqualLength(this[0].Length(), 0))
                return false;
            gPoint pstart = this[0].getStartPoint();
            gPoint pend = this[0].getEndPoint();
            for (int k = 1; k < this.Count; k++)
            {
                if (MiviTro.Geometry.Globals.AreEqualLength(this[k].Length(), 0))
                    return false;
                gPoint curstart = this[k].getStartPoint();
                gPoint curend = this[k].getEndPoint();
                if (!pend.AreEqual(curstart, equality))
                    return false;
                if ( !pend.AreEqual(curstart, equality)
                    && !pstart.AreEqual(curstart, equality)
                    && !pend.AreEqual(curend, equality)
                    && !pstart.AreEqual(curend, equality))
                    return false;

                pstart = curstart;pend = curend;
            }
            return true;
        }
        /// <summary>
        /// Validates the curves
        /// </summary>
        /// <returns></returns>
        public bool Validate()
        {
            // Fewer than two segments are accepted as they are, without the type checks.
            if (this.Count < 2)
                return true;

            if (this.Count > MiviTro.DrawElements.grHatch.TotalCountourSegments)
                return false;
            vdSelection validSet = new vdSelection();
            foreach (vdCurve entity in this)
            {
                // Only lines, arcs and polylines without spline fitting can be joined. Any other
                // segment makes the path fail unchanged.
                if (!(entity is vdLine) && !(entity is vdArc) && !(entity is vdPolyline))
                    return false;

                if ((entity is vdPolyline) && (((vdPolyline)entity).SPlineFlag != VdConstSplineFlag.SFlagSTANDARD))
                    return false;

                validSet.AddItem(entity, false, vdSelection.AddItemCheck.Nochecking);                    
            }
            

            if(validSet.Count == 0)
                return false;

            
            //everything is a line, a polyline or an arc
            //now we will join 
            
            vdPolyline polyline = new vdPolyline();
            
            // JoinEntities runs under tolerances forced to 0.00001, and they are restored in
            // finally.
            double equal = 0.00001;
            double oldequal = MiviTro.Geometry.Globals.DefaultLinearEquality;
            double oldpequal = MiviTro.Geometry.Globals.DefaultPointEquality;
            MiviTro.Geometry.Globals.DefaultLinearEquality = 0.00001;
            MiviTro.Geometry.Globals.DefaultPointEquality = 0.00001;
            vdEntities invalidSet = null;
            try
            {
                invalidSet = polyline.JoinEntities(validSet, equal, true, false);
            }
            finally
            {
                MiviTro.Geometry.Globals.DefaultLinearEquality = oldequal;
                MiviTro.Geometry.Globals.DefaultPointEquality = oldpequal;
            }
            // Success requires JoinEntities to report as many entities as were offered. The
            // contents are then replaced by one polyline flagged closed. A duplicated closing
            // vertex is removed because the flag already closes it.
            if (invalidSet != null && invalidSet.Count == validSet.Count)
            {
                polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                if (polyline.VertexList.IsClosed(equal))
                    polyline.VertexList.RemoveAt(polyline.VertexList.Count - 1);
                this.RemoveAll();
                this.AddItem(polyline);
                return true;
            }
            return false;
        }  
        /// <summary>
        /// Removes an item from the collection if it is existing.
        /// </summary>
        /// <param name="item">Object to be removed. </param>
        /// <returns>true if the object is removed,false otherwise. </returns>
        public bool RemoveItem(object item)
        {
            return RemoveItem(item as vdCurve);           
        }
        /// <summary>
        /// Adds a new item to the end of the collection.
        /// </summary>
        /// <param name="value">object to add.</param>
        public void AddItem(object value)
        {
            AddItem(value as vdCurve);            
            
        }

        /// <summary>
        /// Finds the specified item in the collection.
        /// </summary>
        /// <param name="item">item to find.</param>
        /// <returns>true if found,false otherwise.</returns>
        public bool FindItem(object item)
        {
            return FindItem(item as vdCurve);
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
            return this.mList.GetObjectRealPosition(item as vdCurve);            
        }

        /// <summary>
        /// Inserts a vdCurve object in the specified index in the curve.
        /// </summary>
        /// <param name="index">position for insertion.</param>
        /// <param name="item">object to insert.</param>
        public void InsertAt(int index, object item)
        {
            this.InsertAt(index,item as vdCurve);
        }
        /// <summary>
        /// Clone the vdCurves object and its items.
        /// </summary>
        /// <returns>A deep copy of vdCurves.</returns>
        public vdCurves Clone()
        {
            vdCurves res = new vdCurves();
            res.SetUnRegisterDocument(this.Document);
            foreach (vdCurve item in this)
                res.AddItem(item.Clone(this.Document));
            return res;
        }

        public override bool Equals(object obj)
        {
            if (obj == null)
                return false;
            if (obj == this)
                return true;

            vdCurves cur = obj as vdCurves;
            if (cur == null)
                return false;
            // Equality is decided by compare hash alone. Two collections that both hash to 0 (too
            // large or not comparable) compare equal.
            return cur.GetCompareHashCode() == this.GetCompareHashCode();
        }
        public int GetCompareHashCode()
        {
            if (MiviTro.Geometry.Globals.CompareCollectionLimit > 0 && Count > MiviTro.Geometry.Globals.CompareCollectionLimit)
                return 0;
            int hash = 17;
            for (int i = 0; i < Count; i++)
            {
                int itemhash = this[i].GetCompareHash();
                if (itemhash == 0)
                    return 0;
                hash = hash * 31 + itemhash;
            }
            return hash;
        }
        public override int GetHashCode()
        {
            return base.GetHashCode();
            
        }
    }
}

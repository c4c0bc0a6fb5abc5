using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using System;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using System.Collections;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdEntities stores a collection of vdFigure objects.
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("CED80040-3D66-4518-93E8-8852FC5E14DF")
    ]
    public interface IvdEntities : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdFigure to the collection.
        /// </summary>
        /// <param name="value">A vdFigure value.</param>
        void AddItem(vdFigure value);

        /// <summary>
        /// Changes the draw order between vdFigure objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdFigure value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdFigure Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdFigure value .</param>
        /// <param name="Object2">A vdFigure that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdFigure Object1, vdFigure Object2);

        /// <summary>
        /// Determines the vdEntities collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Erases all vdFigures from this collection.
        /// </summary>
        void EraseAll();

        /// <summary>
        /// Determines whether a vdFigure exists in this collection.
        /// </summary>
        /// <param name="item">A vdFigure.</param>
        bool FindItem(vdFigure item);

        /// <summary>
        /// Inserts a vdFigure object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdFigure</param>
        void InsertAt(int Index, vdFigure Object);

        /// <summary>
        /// Clears the collection and removes all vdFigure objects.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdFigure object at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdFigure from the collection.
        /// </summary>
        /// <param name="Object">A vdFigure to remove.</param>
        bool RemoveItem(vdFigure Object);

        /// <summary>
        /// Gets a vdFigure object at a specified index position of this collection.
        /// </summary>
        vdFigure this[int index] { get;}
        /// <summary>
        /// Refreshes the entities.
        /// </summary>
        void Update();

        /// <summary>
        /// Gets the bounding box of the vdEntities.
        /// </summary>
        /// <param name="onlyVisible">If the value is true retrieves the vdFigures bounding box which are on visible layers else retrieves this collection bounding box.</param>
        /// <param name="recalculate">If the value is true then retrieves the newly calculated bounding box ingoring the vdEntities internal bounds.</param>
        Box GetBoundingBox(bool onlyVisible, bool recalculate);


		/// <summary>
		/// The FireMeterProgress flag decides whether progress meter events are raised while the
		/// bounds are computed.
		/// </summary>
		Box GetBoundingBox(bool onlyVisible, bool recalculate, bool FireMeterProgress);


		/// <summary>
		/// Sets the extents from the given minimum and maximum points.
		/// </summary>
		void ModifyExtents(gPoint extMin, gPoint extMax);

        /// <summary>
        /// Returns the stored internal bounds.
        /// </summary>
        Box InternalGetBoundingBox();

        /// <summary>
        /// Creates the index dictionary of this collection.The index dictinary is created automatuically in every document load
        /// It is recomended not to use this method unless you want to keep the index dictionary to be created yourself.
        /// </summary>
        void MakeIndexDictionary();
        /// <summary>
        /// Clears the index dictionary built by MakeIndexDictionary.
        /// </summary>
        void ClearIndexDictionary();

        /// <summary>
        /// updateBounds decides whether the bounds are also updated.
        /// </summary>
        void Update(bool updateBounds);
        /// <summary>
        /// Sorts by string keys; an overload further down sorts by integer keys.
        /// </summary>
        void SortByKeys(StringArray keys);

        /// <summary>
        /// The item is marshalled as IDispatch so COM clients can pass any automation object.
        /// </summary>
        int GetObjectRealPosition([MarshalAs(UnmanagedType.IDispatch)]object item);

        /// <summary>
        /// Reserves capacity ahead of adding many items.
        /// </summary>
        void EnsureCapacity(int capacity);

        vdFigure Last { get; }

        /// <summary>
        /// dispose_fig decides whether fig is disposed after its clone has been added.
        /// </summary>
        void AddItemClone(vdFigure fig, bool dispose_fig);
        /// <summary>
        /// Transforms every entity by the matrix.
        /// </summary>
        void Transformby(Matrix mat);

        /// <summary>
        /// Sorts by integer keys.
        /// </summary>
        void SortByKeys(Int32Array keys);

        /// <summary>
        /// Replaces the item at id with newobject and reports whether this succeeded.
        /// </summary>
        bool ReplaceItem(int id, vdFigure newobject);

        /// <summary>
        /// Returns a new collection of the concrete type.
        /// </summary>
        vdEntities Clone();
    }
}

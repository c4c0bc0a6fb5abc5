using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using System;
using System.Collections;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdCurves stores a collection of vdCurve objects.If the vdCurve instance is given or are read from an external file the vdCurve maintains
    /// the ownership of the vdCurve and assigns the document.
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("D907FC1A-2C99-4EA8-8F9E-CAD4D85766C0")
    ]
    public interface IvdCurves : vdObjects.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdCurve to the collection.
        /// </summary>
        /// <param name="value">A vdCurve value.</param>
        void AddItem(vdCurve value);

        /// <summary>
        /// Changes the draw order between vdCurve objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdCurve value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdCurve Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdCurve.</param>
        /// <param name="Object2">A vdCurve that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdCurve Object1, vdCurve Object2);

        /// <summary>
        /// Determines the vdCurves collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Determines whether the vdCurve objects of this collection are deleted.
        /// </summary>
        bool Deleted { get;
            // Applies to the curves of this collection as a whole.
            set;}

        /// <summary>
        /// Determines whether a vdCurve exists in this collection.
        /// </summary>
        /// <param name="item">A vdCurve.</param>
        bool FindItem(vdCurve item);

        /// <summary>
        /// Inserts a vdCurve object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdCurve</param>
        void InsertAt(int Index, vdCurve Object);

        // The vdCurve clipping operation used in the BooleanOperations VdClippingOperation.
        MiviTro.Geometry.GpcWrapper.ClippingOperation Operation { get;
            // The clipping operation used for boolean operations on these curves.
            set;}

        /// <summary>
        /// Clears the collection and removes all vdCurve objects
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdCurve object at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdCurve from the collection.
        /// </summary>
        /// <param name="Object">A vdCurve to remove.</param>
        bool RemoveItem(vdCurve Object);

        /// <summary>
        /// Gets a vdCurve at a specified index position of this collection.
        /// </summary>
        vdCurve this[int index] { get;}
        /// <summary>
        /// Refreshes the collection after its curves have changed.
        /// </summary>
        void Update();

        /// <summary>
        /// Returns a new collection of the concrete type.
        /// </summary>
        vdCurves Clone();

        /// <summary>
        /// Reports whether the curves are valid. The checks are up to the implementer.
        /// </summary>
        bool Validate();
    }
}

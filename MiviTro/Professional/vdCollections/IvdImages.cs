using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using System;
using MiviTro.Serialize;
using System.Collections;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdImages stores a collection of vdImageDef objects.If the vdImageDef instance is given they maintain the ownership of the vdImageDef object and assigns the document.
    /// <p>The vdImages instance is accessible through the vdDocument.Images.</p>
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("D883BCAF-BB86-4C3C-A156-F327967CB0FF")
    ]
    public interface IvdImages : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdImageDef to the collection.
        /// </summary>
        /// <param name="ImageName">A vdImageDef name.</param>
        vdImageDef Add(string ImageName);

        /// <summary>
        /// Adds a new vdImageDef to the collection.
        /// </summary>
        /// <param name="value">A vdImageDef value.</param>
        void AddItem(vdImageDef value);

        /// <summary>
        /// Changes the draw order between vdImageDef objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdImageDef value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdImageDef Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdImageDef value .</param>
        /// <param name="Object2">A vdImageDef that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdImageDef Object1, vdImageDef Object2);


        /// <summary>
        /// Determines the vdImages collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Determines whether a vdImageDef exists in this collection.
        /// </summary>
        /// <param name="item">A vdImageDef.</param>
        bool FindItem(vdImageDef item);

        /// <summary>
        /// Gets a vdImageDef by name.
        /// </summary>
        /// <param name="ImageName">A vdImageDef name to select.</param>
        vdImageDef FindName(string ImageName);

        /// <summary>
        /// Gets a vdImageDef by full path name.
        /// </summary>
        /// <param name="ImageFileName">A vdImageDef full path name to select.</param>
        vdImageDef FindFullPathName(string ImageFileName);

        /// <summary>
        /// Inserts a vdImageDef object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdImageDef</param>

        void InsertAt(int Index, vdImageDef Object);

        /// <summary>
        /// Removes from this collection the unregistered vdImageDefs and returns the amount of removed items.
        /// </summary>
        int Purge();

        /// <summary>
        /// Clears the collection and removes all vdImageDef objects
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdImageDef object at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdImageDef from the collection.
        /// </summary>
        /// <param name="Object">A vdImageDef to remove.</param>
        bool RemoveItem(vdImageDef Object);

        /// <summary>
        /// Gets a vdImageDef object at a specified index position of this collection.
        /// </summary>
        vdImageDef this[int index] { get;}
        /// <summary>
        /// Builds a name from the prefix that is not already used by an image.
        /// </summary>
        string getUniqueTableName(string prefix);

        /// <summary>
        /// The last image definition of the collection.
        /// </summary>
        vdImageDef Last { get;}
    }
}

using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.UndoRedo;
using System.Collections;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdAttribs stores a collection of vdAttrib objects.If the vdAttrib instance is given or are read from an external file the vdAttrib maintains
    /// the vdAttrib ownership and assigns the document.
    /// <p>The vdAttrib instance is accessible through the vdDocument.Attributes.</p>
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("221D3431-6B53-4EE9-8AC4-3BE72B87577A")
    ]
    public interface IvdAttribs : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdAttrib to the collection.
        /// </summary>
        /// <param name="value">A vdAttrib value.</param>
        void AddItem(vdAttrib value);

        /// <summary>
        /// Changes the draw order between vdAttrib objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdAttrib value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdAttrib Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdAttrib value .</param>
        /// <param name="Object2">A vdAttrib that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdAttrib Object1, vdAttrib Object2);


        /// <summary>
        /// Determines the vdAttribs collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Determines whether a vdAttrib exists in this collection.
        /// </summary>
        /// <param name="item">A vdAttrib.</param>
        bool FindItem(vdAttrib item);

        /// <summary>
        /// Gets a vdAttrib by Tag name.
        /// </summary>
        /// <param name="tag">A vdAttrib Tag name to select.</param>
        vdAttrib FindTagName(string tag);

        /// <summary>
        /// Inserts a vdAttrib object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdAttrib</param>
        void InsertAt(int Index, vdAttrib Object);

        /// <summary>
        /// Clears the collection and removes all vdAttrib objects.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdAttrib at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdAttrib from the collection.
        /// </summary>
        /// <param name="Object">A vdAttrib to remove.</param>
        bool RemoveItem(vdAttrib Object);

        /// <summary>
        /// Gets a vdAttrib at a specified index position of this collection.
        /// </summary>
        vdAttrib this[int index] { get;}
    }
}

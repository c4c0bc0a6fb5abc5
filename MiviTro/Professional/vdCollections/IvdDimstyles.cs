using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.UndoRedo;
using System.Collections;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdDimstyles stores a collection of vdDimstyle objects.If the vdDimstyle instance is given they maintain the ownership of the vdDimstyle object and assigns the document.
    /// <p>The vdDimstyles instance is accessible through the vdDocument.Dimstyles.</p>
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("82B96575-283A-4914-8ABC-F19D0CC4D3B1")
    ]
    public interface IvdDimstyles : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdDimstyle to the collection.
        /// </summary>
        /// <param name="Name">A vdDimstyle name.</param>
        vdDimstyle Add(string Name);

        /// <summary>
        /// Adds a new vdDimstyle to the collection.
        /// </summary>
        /// <param name="value">A vdDimstyle value.</param>
        void AddItem(vdDimstyle value);

        /// <summary>
        /// Changes the draw order between vdDimstyle objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdDimstyle value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdDimstyle Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdDimstyle value .</param>
        /// <param name="Object2">A vdDimstyle that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdDimstyle Object1, vdDimstyle Object2);


        /// <summary>
        /// Determines the vdDimstyles collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Determines whether a vdDimstyle exists in this collection.
        /// </summary>
        /// <param name="item">A vdDimstyle.</param>
        bool FindItem(vdDimstyle item);

        /// <summary>
        /// Gets a vdDimstyle by name.
        /// </summary>
        /// <param name="Name">A vdDimstyle name to select.</param>
        vdDimstyle FindName(string Name);

        /// <summary>
        /// Initializes the default vdDimstyle instances from the specific vdDocument.Used to reset the default values.
        /// </summary>
        /// <param name="document">The vdDocument base the initalize procedure will work</param>
        void InitDefaults(vdDocument document);

        /// <summary>
        /// Inserts a vdDimstyle object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdDimstyle</param>
        void InsertAt(int Index, vdDimstyle Object);

        /// <summary>
        /// Removes from this collection the unregistered vdDimstyles and returns the amount of removed items.
        /// </summary>
        int Purge();

        /// <summary>
        /// Clears the collection and removes all vdDimstyle objects.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdDimstyle object at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdDimstyle from the collection.
        /// </summary>
        /// <param name="Object">A vdDimstyle to remove.</param>
        bool RemoveItem(vdDimstyle Object);

        /// <summary>
        /// The standard dimension style. IsDefault below lets callers tell default styles apart.
        /// </summary>
        vdDimstyle Standard { get;}


        /// <summary>
        /// This indexer has no summary, unlike the other members here.
        /// </summary>
        vdDimstyle this[int index] { get;}
        /// <summary>
        /// Builds a name from the prefix that is not already used by a dimension style.
        /// </summary>
        string getUniqueTableName(string prefix);

        /// <summary>
        /// Tells whether the object is one of the default styles.
        /// </summary>
        bool IsDefault(vdPrimary obj);

        /// <summary>
        /// This method is used internally to modify the TextHeight of all added vdDimstyle to this collection.
        /// </summary>
        void ModifyDimTextHeight();

        /// <summary>
        /// The last dimension style of the collection.
        /// </summary>
        vdDimstyle Last { get;}
    }
}

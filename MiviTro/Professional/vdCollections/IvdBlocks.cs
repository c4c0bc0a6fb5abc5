using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.UndoRedo;
using System.Collections;
using System.IO;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdBlocks stores a collection of vdBlock objects.If the vdBlock instance is given they maintain the ownership of the vdBlock object and assigns the document.
    /// <p>The vdBlocks instance is accessible through the vdDocument.Blocks.</p>
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("04D77BBA-8368-4DD1-A474-4D3D006D2C34")
    ]
    public interface IvdBlocks : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdBlock to the collection.
        /// </summary>
        /// <param name="Name">A vdBlock name.</param>
        vdBlock Add(string Name);

        /// <summary>
        /// The redefine flag decides whether an existing block with the same name is replaced.
        /// </summary>
        vdBlock AddFromDocument(string BlockName, vdDocument document, bool redefine);

        /// <summary>
        /// This two-argument stream overload sits before AddItem in the COM layout. The compressed
        /// overload further down is a separate member.
        /// </summary>
        vdBlock AddFromStream(string BlockName, MemoryStream stream);

        /// <summary>
        /// Adds a new vdBlock to the collection.
        /// </summary>
        /// <param name="value">A vdBlock value.</param>
        void AddItem(vdBlock value);

        /// <summary>
        /// Changes the draw order between vdBlock objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdBlock value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdBlock Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdBlock value .</param>
        /// <param name="Object2">A vdBlock that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdBlock Object1, vdBlock Object2);


        /// <summary>
        /// Determines the vdBlocks collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Determines whether a vdBlock exists in this collection.
        /// </summary>
        /// <param name="item">A vdBlock.</param>
        bool FindItem(vdBlock item);

        /// <summary>
        /// Gets a vdBlock by name.
        /// </summary>
        /// <param name="Name">A vdBlock name to select.</param>
        vdBlock FindName(string Name);

        /// <summary>
        /// Initializes the default vdBlock instances from the specific vdDocument.Used to reset the default values.
        /// </summary>
        /// <param name="document">The vdDocument base the initalize procedure will work</param>
        void InitDefaults(vdDocument document);

        /// <summary>
        /// Inserts a vdBlock object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdBlock</param>
        void InsertAt(int Index, vdBlock Object);

        /// <summary>
        /// Removes from this collection the unregistered vdBlocks and returns the amount of removed items.
        /// </summary>
        int Purge();

        /// <summary>
        /// Clears the collection and removes all vdBlock objects.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdBlock object at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdBlock from the collection.
        /// </summary>
        /// <param name="Object">A vdBlock to remove.</param>
        bool RemoveItem(vdBlock Object);

        /// <summary>
        /// Gets a vdBlock object at a specified index position of this collection.
        /// </summary>
        vdBlock this[int index] { get;}
        /// <summary>
        /// Built-in dimension blocks. IsDefault below lets callers check for such default items
        /// before removing them.
        /// </summary>
        vdBlock VDDIM_DEFAULT { get;}

        vdBlock VDDIM_NONE { get;}

        /// <summary>
        /// Builds a name from the prefix that is not already used in the collection.
        /// </summary>
        string getUniqueTableName(string prefix);

        bool IsDefault(vdPrimary obj);

        /// <summary>
        /// The iscompressed flag says whether the stream content is compressed.
        /// </summary>
        vdBlock AddFromStream(string BlockName, MemoryStream stream, bool iscompressed);

        /// <summary>
        /// The last item of the collection.
        /// </summary>
        vdBlock Last { get;}

        vdBlock AddFromFile(string FileName, bool redefine);

        /// <summary>
        /// mergeflags decides how the tables of the source merge into this document.
        /// </summary>
        vdBlock AddFromStreamEx(string BlockName, MemoryStream stream, bool iscompressed, vdDocument.MergeTablesFlags mergeflags);

        /// <summary>
        /// A mergeflags overload of AddFromDocument. COM export gives overloads distinct names in
        /// declaration order, so these later ones get suffixed names.
        /// </summary>
        vdBlock AddFromDocument(string BlockName, vdDocument document, vdDocument.MergeTablesFlags mergeflags);

        /// <summary>
        /// A mergeflags overload of AddFromFile. It replaces the redefine flag with finer merge
        /// control.
        /// </summary>
        vdBlock AddFromFile(string FileName, vdDocument.MergeTablesFlags mergeflags);
    }
}

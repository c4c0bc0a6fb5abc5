using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Collections;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdHatchPatterns stores a collection of vdHatchPattern objects.If the vdHatchPattern instance is given they maintain the ownership of the vdHatchPattern object and assigns the document.
    /// <p>The vdHatchPatterns instance is accessible through the vdDocument.HatchPatterns.</p>
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("D810E311-8215-4D29-8572-CED2F5C94DEC")
    ]
    public interface IvdHatchPatterns : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdHatchPattern to the collection.
        /// </summary>
        /// <param name="Name">A vdHatchPattern name.</param>
        vdHatchPattern Add(string Name);
        /// <summary>
        /// Adds the default patterns.
        /// </summary>
        void AddDefaults();
        void AddItem(vdHatchPattern value);
        /// <summary>
        /// Adds the standard patterns.
        /// </summary>
        void AddStandards();
        /// <summary>
        /// Named built-in patterns are exposed as read-only properties. IsDefault tells whether an
        /// object is one of these defaults.
        /// </summary>
        vdHatchPattern BDiagonal { get;}

        /// <summary>
        /// Changes the draw order between vdHatchPattern objects of this collection.The method moves the object specified at Object before or after the object specified at argument "toBack".
        /// </summary>
        /// <param name="Object">A vdHatchPattern value that is to be re-arranged.</param>
        /// <param name="ToBack">A boolean value which indicates the after or before drawing order of the specified vfObject. The false value indicates that the specified Object will be placed before the Object. 
        /// The true  value indicates that the specified Object will be placed after the Object.</param>
        void ChangeOrder(vdHatchPattern Object, bool ToBack);

        /// <summary>
        /// Swaps Object1 draw order with Object2.
        /// </summary>
        /// <param name="Object1">A vdHatchPattern value .</param>
        /// <param name="Object2">A vdHatchPattern that reorders with Object1.</param>
        /// <returns>If the draw order of both object are changed the returned value is true else is false.</returns>
        bool swap(vdHatchPattern Object1, vdHatchPattern Object2);


        /// <summary>
        /// Determines the vdHatchPatterns collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Another built-in pattern property.
        /// </summary>
        vdHatchPattern Cross { get;}
        vdHatchPattern DiagCross { get;}
        vdHatchPattern Double { get;}
        vdHatchPattern FDiagonal { get;}

        /// <summary>
        /// Determines whether a vdHatchPattern exists in this collection.
        /// </summary>
        /// <param name="item">A vdHatchPattern.</param>
        bool FindItem(vdHatchPattern item);

        /// <summary>
        /// Gets a vdHatchPattern by name.
        /// </summary>
        /// <param name="Name">A vdHatchPattern name to select.</param>
        vdHatchPattern FindName(string Name);
        /// <summary>
        /// A built-in pattern property.
        /// </summary>
        vdHatchPattern Horizontal { get;}

        /// <summary>
        /// Inserts a vdHatchPattern object in this collection at a specified index position.
        /// </summary>
        /// <param name="Index">The specified index</param>
        /// <param name="Object">A vdHatchPattern</param>
        void InsertAt(int Index, vdHatchPattern Object);

        /// <summary>
        /// Removes from this collection the unregistered vdHatchPatterns and returns the amount of removed items.
        /// </summary>
        int Purge();

        /// <summary>
        /// Clears the collection and removes all vdHatchPattern objects.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdHatchPattern object at a specified index position of this collection.
        /// </summary>
        /// <param name="Index">The index position of this collection.</param>
        void RemoveAt(int Index);

        /// <summary>
        /// Removes a vdHatchPattern from the collection.
        /// </summary>
        /// <param name="Object">A vdHatchPattern to remove.</param>
        bool RemoveItem(vdHatchPattern Object);
        /// <summary>
        /// Built-in pattern properties are spread through the interface. Their places in the COM
        /// layout follow this declaration order.
        /// </summary>
        vdHatchPattern Invisible { get;}

        vdHatchPattern Single { get;}

        vdHatchPattern Solid { get;}

        /// <summary>
        /// The index getter sits among the pattern properties, and its COM slot follows declaration
        /// order.
        /// </summary>
        vdHatchPattern this[int index] { get;}
        vdHatchPattern Vertical { get;}

        /// <summary>
        /// Builds a name from the prefix that is not already used by a pattern.
        /// </summary>
        string getUniqueTableName(string prefix);

        /// <summary>
        /// Tells whether the object is one of the built-in patterns.
        /// </summary>
        bool IsDefault(vdPrimary obj);

        /// <summary>
        /// Loads the vdHatchPattern definitions from an external hatch pattern file (*.hpb).
        /// </summary>
        /// <param name="Filename">The name of the hatch pattern file (*.hpb).</param>
        /// <param name="redefineIfExist">If true redefines any already encountered vdHatchPatterns else ignores the new definition.</param>
        /// <returns>If the operation succeeds the return value is true else is false.</returns>
        bool Load(string Filename, bool redefineIfExist);

        /// <summary>
        /// Loads the vdHatchPattern definitions from a stream.
        /// </summary>
        /// <param name="stream">A stream , normaly it must be a hatch pattern file (*.hpb) stream.</param>
        /// <param name="redefineIfExist">If true redefines any already encountered vdHatchPatterns else ignores the new definition.</param>
        /// <returns>If the operation succeeds the return value is true else is false.</returns>
        bool Load(System.IO.Stream stream, bool redefineIfExist);

        /// <summary>
        /// The last pattern of the collection.
        /// </summary>
        vdHatchPattern Last { get;}
    }
}

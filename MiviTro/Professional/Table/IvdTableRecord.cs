/*
 * Defines a COM-visible record with a name, extended properties, values reachable by property name
 * or by index, and a list of primaries that refer to it.
 */
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.Table
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("1A73563C-6ABC-4e71-B4A5-7B2C8500BED1")
    ]
    public interface IvdTableRecord
    {
        void AddReferenceObject(vdPrimary primary);
        bool ContainsReferenceObject(vdPrimary primary); 
        string Name { get; set; }
        vdXProperties xProperties { get; }
        /// <summary>
        /// Values can be written only through the name indexer; the index indexer is read-only.
        /// </summary>
        object this[string propertyName] { get; set;}
        object this[int index] { get; }
        void RemoveReferenceObject(vdPrimary primary);
        void UpdateReferenceObjects();
        /// <summary>
        /// This takes the same getDeleted flag as GetReferenceObjects, so the count and the list
        /// can be asked for in the same way.
        /// </summary>
        int ReferencesCount(bool getDeleted);
        vdPrimariesList GetReferenceObjects(bool getDeleted);
        int Count { get; }
    }
}

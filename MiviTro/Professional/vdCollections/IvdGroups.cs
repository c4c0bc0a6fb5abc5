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
    /// The vdGroups stores a collection of vdGroup objects.If the vdGroup instance is given they maintain the ownership of the vdGroup object and assigns the document.
    /// <p>The vdGroups instance is accessible through the vdDocument.Groups.</p>
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("E4DDE6E6-7353-4e97-88D1-5883EAB8BF33")
    ]
    public interface IvdGroups : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Adds a new vdGroup to the collection.
        /// </summary>
        /// <param name="value">A vdGroup value.</param>
        void AddItem(vdGroup value);

        /// <summary>
        /// Adds a new vdGroup to the collection.
        /// </summary>
        /// <param name="Name">A vdGroup name.</param>
        vdGroup Add(string Name);

        /// <summary>
        /// Gets a vdGroup by name.
        /// </summary>
        /// <param name="Name">A vdGroup name to select.</param>
        vdGroup FindName(string Name);

        /// <summary>
        /// Determines whether a vdGroup exists in this collection.
        /// </summary>
        /// <param name="item">A vdGroup.</param>
        bool FindItem(vdGroup item);

        /// <summary>
        /// Clears the collection and removes all vdGroup objects.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes a vdGroup from the collection.
        /// </summary>
        /// <param name="Object">A vdGroup to remove.</param>
        bool RemoveItem(vdGroup Object);
        /// <summary>
        /// Builds a name from the prefix that is not already used by a group.
        /// </summary>
        string getUniqueTableName(string prefix);

        /// <summary>
        /// Count and the indexer come after the removal methods in this interface, and the COM
        /// layout follows that order.
        /// </summary>
        int Count { get; }
        vdGroup this[int index] { get;}
        /// <summary>
        /// A read and write flag that controls whether groups are ignored.
        /// </summary>
        bool IgnoreGroups {get;set;}
    }
}

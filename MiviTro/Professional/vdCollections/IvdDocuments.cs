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
    /// The vdDocuments stores a collection of vdDocument objects.
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("6BC769F4-5E41-4B3B-BFC2-94AE03750D92")
    ]
    public interface IvdDocuments : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        /// <summary>
        /// Determines the vdDocuments collection count.
        /// </summary>
        int Count { get;}

        /// <summary>
        /// Removes a vdDocument from the collection.
        /// </summary>
        /// <param name="Object">A vdDocument to remove.</param>
        bool RemoveItem(vdDocument Object);
    }
}

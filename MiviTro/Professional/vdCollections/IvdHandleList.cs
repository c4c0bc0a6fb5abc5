/*
 * Defines a COM-visible list of IVDHandle items with add, insert, remove and reorder calls, plus a
 * way to add a whole selection at once.
 */
using Vd = MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Collections;
using MiviTro.Professional.vdCollections;
using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// The vdHandleList stores a collection of IVDHandle objects.
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("E659E07E-8BDD-413e-A39E-D6F9BE961B4A")
    ]
    public interface IvdHandleList : Vd.IvdBaseObject, IBaseObject, IEnumerable
    {
        int Count { get;}
        IVDHandle this[int index] { get;}
        bool Contains(IVDHandle item);
        void AddItem(IVDHandle value);
        /// <summary>
        /// Takes a whole selection rather than a single handle.
        /// </summary>
        void AddSelection(vdSelection set);
        void RemoveAll();
        bool RemoveItem(IVDHandle Object);
        /// <summary>
        /// Unlike RemoveItem, which returns a flag, RemoveAt returns an IVDHandle.
        /// </summary>
        IVDHandle RemoveAt(int Index);
        void InsertAt(int Index, IVDHandle Object);
        void ChangeOrder(IVDHandle Object, bool ToBack);
    }
}

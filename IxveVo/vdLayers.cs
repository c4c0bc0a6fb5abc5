/*
 * Declares the COM dispatch interface for an ordered collection of vdLayer objects: read-only
 * cursor properties with SetPosition, an int indexer with Count, name lookup, adding and removing,
 * and reordering through ChangeOrder, MoveBefore and MoveAfter. Its members match vdLayouts one
 * for one, with vdLayer in place of vdLayout.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdLayers: the members its wrapper class cvdLayers offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdLayers
{
    IxveVo.vdLayer Start { get; }
    IxveVo.vdLayer Last { get; }
    IxveVo.vdLayer Next { get; }
    IxveVo.vdLayer Previous { get; }
    bool SetPosition(IxveVo.vdLayer entity);
    IxveVo.vdLayer this[int Index] { get; }
    int Count { get; }
    IxveVo.vdLayer Add(string Name);
    IxveVo.vdLayer FindName(string Name);
    bool AddItem(IxveVo.vdLayer Object);
    bool RemoveItem(IxveVo.vdLayer Object);
    void ChangeOrder(IxveVo.vdLayer Object, short ToBack);
    bool MoveBefore(IxveVo.vdLayer sourceObj, IxveVo.vdLayer destObj);
    bool MoveAfter(IxveVo.vdLayer sourceObj, IxveVo.vdLayer destObj);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

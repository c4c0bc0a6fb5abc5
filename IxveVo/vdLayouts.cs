/*
 * Declares the COM dispatch interface for an ordered collection of vdLayout objects, with the same
 * members as vdLayers: cursor properties and SetPosition, indexed access, FindName, Add, AddItem,
 * RemoveItem and reordering. ChangeOrder takes a 16-bit ToBack value, while MoveBefore and
 * MoveAfter each take a source and a destination layout and return a bool.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdLayouts: the members its wrapper class cvdLayouts offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdLayouts
{
    IxveVo.vdLayout Start { get; }
    IxveVo.vdLayout Last { get; }
    IxveVo.vdLayout Next { get; }
    IxveVo.vdLayout Previous { get; }
    bool SetPosition(IxveVo.vdLayout entity);
    IxveVo.vdLayout this[int Index] { get; }
    int Count { get; }
    IxveVo.vdLayout Add(string Name);
    IxveVo.vdLayout FindName(string Name);
    bool AddItem(IxveVo.vdLayout Object);
    bool RemoveItem(IxveVo.vdLayout Object);
    void ChangeOrder(IxveVo.vdLayout Object, short ToBack);
    bool MoveBefore(IxveVo.vdLayout sourceObj, IxveVo.vdLayout destObj);
    bool MoveAfter(IxveVo.vdLayout sourceObj, IxveVo.vdLayout destObj);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdSelections: the members its wrapper class cvdSelections offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdSelections
{
    IxveVo.vdSelection this[int Index] { get; }
    int Count { get; }
    IxveVo.vdSelection Add(string Name);
    IxveVo.vdSelection FindName(string Name);
    bool AddItem(IxveVo.vdSelection Object);
    bool RemoveItem(IxveVo.vdSelection Object);
    void FreeAll();
    IxveVo.vdSelection FilterSelect(string Name, IxveVo.vdFilterObject filter);
    IxveVo.vdFilterObject CreateFilter(object Types, object Layers);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

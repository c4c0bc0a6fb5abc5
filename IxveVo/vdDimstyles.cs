using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdDimstyles: the members its wrapper class cvdDimstyles offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdDimstyles
{
    IxveVo.vdDimstyle Start { get; }
    IxveVo.vdDimstyle Last { get; }
    IxveVo.vdDimstyle Next { get; }
    IxveVo.vdDimstyle Previous { get; }
    bool SetPosition(IxveVo.vdDimstyle entity);
    IxveVo.vdDimstyle this[int Index] { get; }
    int Count { get; }
    IxveVo.vdDimstyle Add(string Name);
    IxveVo.vdDimstyle FindName(string Name);
    bool AddItem(IxveVo.vdDimstyle Object);
    bool RemoveItem(IxveVo.vdDimstyle Object);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdLights: the members its wrapper class cvdLights offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdLights
{
    IxveVo.vdLight this[int Index] { get; }
    int Count { get; }
    IxveVo.vdLight Add(string Name);
    IxveVo.vdLight FindName(string Name);
    bool AddItem(IxveVo.vdLight Object);
    void ChangeOrder(IxveVo.vdLight Object, short ToBack);
    IxveVo.vdLight Default { get; }
    bool RemoveItem(object Item);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

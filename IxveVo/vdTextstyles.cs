using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdTextstyles: the members its wrapper class cvdTextstyles offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdTextstyles
{
    IxveVo.vdTextstyle Start { get; }
    IxveVo.vdTextstyle Last { get; }
    IxveVo.vdTextstyle Next { get; }
    IxveVo.vdTextstyle Previous { get; }
    bool SetPosition(IxveVo.vdTextstyle entity);
    IxveVo.vdTextstyle this[int Index] { get; }
    int Count { get; }
    IxveVo.vdTextstyle Add(string Name);
    IxveVo.vdTextstyle FindName(string Name);
    bool AddItem(IxveVo.vdTextstyle Object);
    bool RemoveItem(IxveVo.vdTextstyle Object);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

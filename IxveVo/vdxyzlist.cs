using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdxyzlist: the members its wrapper class cvdxyzlist offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdxyzlist
{
    object WrapperObject { get; }
    int objectptr { get; }
    IxveVo.vdxyz this[int Index] { get; set; }
    int Count { get; set; }
    IxveVo.vdxyz Add(double x, double y, double z);
    bool AddItem(IxveVo.vdxyz Object);
    void RemoveAll();
    object Value { get; set; }
    void Transformby(IxveVo.vdmatrix mat);
    System.Collections.IEnumerator GetEnumerator();
    string ObjectType { get; }
}

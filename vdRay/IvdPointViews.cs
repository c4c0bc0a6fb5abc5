using System;
using System.Runtime.InteropServices;

namespace vdRay;

/// <summary>
/// The automation interface of IvdPointViews: the members that vdPointViews offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IvdPointViews
{
    vdRay.vdPointView Last { get; }
    void AddItem(vdRay.vdPointView item);
    int Count { get; }
    vdRay.vdPointView this[int index] { get; }
    System.Collections.IEnumerator GetEnumerator();
    void RemoveAll();
    void InsertAt(int index, vdRay.vdPointView item);
    void RemoveAt(int index);
}

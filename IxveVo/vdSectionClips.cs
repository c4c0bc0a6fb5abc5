using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdSectionClips: the members its wrapper class cvdSectionCLips offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdSectionClips
{
    IxveVo.vdSectionClip this[int Index] { get; }
    int Count { get; }
    IxveVo.vdSectionClip Add(string Name, IxveVo.vdxyz OriginPoint, IxveVo.vdxyz Direction, short CaluculateNormal);
    IxveVo.vdSectionClip FindName(string Name);
    bool AddItem(IxveVo.vdSectionClip Object);
    bool RemoveItem(IxveVo.vdSectionClip Object);
    void RemoveAll();
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

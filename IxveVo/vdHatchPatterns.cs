using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdHatchPatterns: the members its wrapper class cvdHatchPatterns offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdHatchPatterns
{
    IxveVo.vdHatchPattern this[int Index] { get; }
    int Count { get; }
    IxveVo.vdHatchPattern Add(string PatternName);
    IxveVo.vdHatchPattern FindName(string PatternName);
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdFigureMouseEventArgs: the members its wrapper class cvdFigureMouseEventArgs offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdFigureMouseEventArgs
{
    IxveVo.vdRender ActionRender { get; }
    bool Cancel { get; set; }
    IxveVo.vdFigureMouseAction MouseAction { get; }
    IxveVo.vdFigureMouseButtons MouseButtons { get; }
    IxveVo.vdFigure entity { get; }
    int x { get; }
    int y { get; }
}

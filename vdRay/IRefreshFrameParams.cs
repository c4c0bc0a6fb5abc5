using System;
using System.Runtime.InteropServices;

namespace vdRay;

/// <summary>
/// The automation interface of IRefreshFrameParams: the members that RefreshFrameParams offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IRefreshFrameParams
{
    bool Cancel { get; set; }
    object CurrentFrame { get; }
    int CurrentFrameIndex { get; }
    int TotalFrames { get; }
}

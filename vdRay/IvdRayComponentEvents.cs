using System;
using System.Runtime.InteropServices;

namespace vdRay;

/// <summary>
/// The event interface that COM hosts of vdRayComponent sink: one method per event of the component,
/// with that event's parameters.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IvdRayComponentEvents
{
    void OnError(object sender, string Membername, string errormessage);
    void OnProgress(object sender, int percent, string jobDescription);
    void OnProgressStart(object sender, string jobDescription, int meterLimit);
    void OnProgressStop(object sender, string jobDescription);
    void OnRefresh(object sender, vdRay.vdRayComponent.RefreshFrameParams parameters);
    void OnNextFrame(object sender, vdRay.vdRayComponent.RefreshFrameParams frameparams);
}

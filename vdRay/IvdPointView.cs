using System;
using System.Runtime.InteropServices;

namespace vdRay;

/// <summary>
/// The automation interface of IvdPointView: the members that vdPointView offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IvdPointView
{
    MiviTro.Geometry.gPoint CameraPosition { get; set; }
    MiviTro.Geometry.Vector TargetDirection { get; set; }
    double TwistAngle { get; set; }
}

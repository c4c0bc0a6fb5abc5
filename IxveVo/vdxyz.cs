using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdxyz: the members its wrapper class cvdxyz offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdxyz
{
    object WrapperObject { get; }
    int objectptr { get; }
    object Value { get; set; }
    double x { get; set; }
    double y { get; set; }
    double z { get; set; }
    void Transformby(IxveVo.vdmatrix mat);
    void SetValueEx(double x, double y, double z);
    string ObjectType { get; }
}

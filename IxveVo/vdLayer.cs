using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdLayer: the members its wrapper class cvdLayer offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdLayer
{
    string LayerName { get; set; }
    IxveVo.vdColor PenColor { get; }
    IxveVo.VdConstPen PenStyle { get; set; }
    bool Frozen { get; set; }
    bool Lock { get; set; }
    IxveVo.VdConstLineWeight LineWeight { get; set; }
    string Label { get; set; }
    string Type { get; }
    int ID { get; }
    string Handle { get; set; }
    void Update();
    void Erase();
    IxveVo.vdPrimary Copy();
    IxveVo.vdXProperties XProperties { get; }
    bool Deleted { get; set; }
    object GetDefaultInterface();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

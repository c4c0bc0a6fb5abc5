using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdFilterObject: the members its wrapper class cvdFilterObject offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdFilterObject
{
    object WrapperObject { get; }
    int objectptr { get; }
    object LayOuts { get; set; }
    object Layers { get; set; }
    object Types { get; set; }
    object Labels { get; set; }
    object PenStyles { get; set; }
    object TextStyles { get; set; }
    object DimStyles { get; set; }
    object Blocks { get; set; }
    object PenColors { get; set; }
    object XProperties { get; set; }
    bool NestedObjects { get; set; }
    short Visible { get; set; }
    string ObjectType { get; }
}

using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdHatchPattern: the members its wrapper class cvdHatchPattern offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdHatchPattern
{
    string Name { get; set; }
    object PatternLines { get; set; }
    int NumLines { get; }
    void AddLineDefinition(double angle, double basex, double basey, double offsetx, double offsety, object dashes);
    bool GetLineDefinitionAt(int LineIndex, ref double angle, ref double basex, ref double basey, ref double offsetx, ref double offsety, ref object dashes);
    void RemoveAllLines();
    void Transformby(double RotationAngle, double ScaleFactor);
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

/*
 * Declares the COM dispatch interface for a list of vdXProperty objects: cursor properties with
 * SetPosition, indexed and enumerated access, adding by item or by name, type and VARIANT value,
 * removal and EraseAll. GetFilterData returns the same interface type, so its result can be walked
 * with the same members.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdXProperties: the members its wrapper class cvdXproperties offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdXProperties
{
    IxveVo.vdXProperty Start { get; }
    IxveVo.vdXProperty Last { get; }
    IxveVo.vdXProperty Next { get; }
    IxveVo.vdXProperty Previous { get; }
    bool SetPosition(IxveVo.vdXProperty entity);
    IxveVo.vdXProperty this[int Index] { get; }
    int Count { get; }
    bool AddItem(IxveVo.vdXProperty Object);
    bool RemoveItem(IxveVo.vdXProperty Object);
    void EraseAll();
    IxveVo.vdXProperty AddXProperty(string Name, IxveVo.VdConstXPropType Type, object Value);
    IxveVo.vdXProperties GetFilterData(string Name);
    IxveVo.vdXProperty FindName(string Name);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

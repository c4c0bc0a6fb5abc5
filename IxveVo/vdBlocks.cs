/*
 * Declares the late-bound COM surface for a collection of vdBlock objects. Besides indexed and
 * enumerated access, it offers several ways to create entries: by name and base point, from a
 * file, from a byte array passed as a VARIANT, or from a string with an integer flag.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdBlocks: the members its wrapper class cvdBlocks offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdBlocks
{
    IxveVo.vdBlock Start { get; }
    IxveVo.vdBlock Last { get; }
    IxveVo.vdBlock Next { get; }
    IxveVo.vdBlock Previous { get; }
    bool SetPosition(IxveVo.vdBlock entity);
    IxveVo.vdBlock this[int Index] { get; }
    int Count { get; }
    IxveVo.vdBlock FindName(string Name);
    bool AddItem(IxveVo.vdBlock Object);
    bool RemoveItem(IxveVo.vdBlock Object);
    IxveVo.vdBlock AddFromFile(string FileName, bool redefine);
    IxveVo.vdBlock Add(string Name, object BasePoint);
    IxveVo.vdBlock AddFromMemory(string BlockName, object ByteArray);
    IxveVo.vdBlock AddFromMemoryString(string BlockName, string MemoryString, int flag);
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

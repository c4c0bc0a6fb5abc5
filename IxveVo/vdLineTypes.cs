using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IxveVo;
/// <summary>
/// An interface that represents a collection of line types.
/// </summary>
[ComVisible(true)]
[Guid("D6BD4948-602D-4C20-95BB-4128CBDC094F")]
[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
public interface vdLineTypes
{
    /// <summary>
    /// Returns the wrapper object that encapsulate this native object to scripting languages.
    /// </summary>
    [DispId(6010)]
    object WrapperObject { [DispId(6010)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

    /// <summary>
    /// A pointer to the native c++ object.
    /// </summary>
    [DispId(5000)]
    int objectptr { [DispId(5000)] [TypeLibFunc(TypeLibFuncFlags.FHidden)] get; }

    /// <summary>
    /// vdLineTypes::GetItem: returns the LineType at the specific index.
    ///
    /// Read only property.
    /// </summary>
    [DispId(0)]
    vdLineType this[int Index] { [DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }

    /// <summary>
    /// vdLineTypes::Count: Get The Number of line types
    ///
    /// Read only property.
    /// </summary>
    [DispId(1)]
    int Count { [DispId(1)] get; }

    /// <summary>
    /// vdLineType::Add: adds a new vdLineType and returns a pointer to it
    /// </summary>
    [DispId(2)]
    [return: MarshalAs(UnmanagedType.Interface)]
    vdLineType Add([In][MarshalAs(UnmanagedType.BStr)] string LineTypeName);

    /// <summary>
    /// vdLineType::FindName: finds and gets the linetype from the collection by its name
    /// </summary>
    [DispId(4)]
    [return: MarshalAs(UnmanagedType.Interface)]
    vdLineType FindName([In][MarshalAs(UnmanagedType.BStr)] string LineTypeName);


    /// <summary>
    /// Same shared DispId 6017 as on the other interfaces, so the collection reports its type name
    /// exactly as its items do.
    /// </summary>
    [DispId(6017)]
    string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)] get; }
}

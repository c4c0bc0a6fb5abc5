using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// An interface that represents an object.
/// </summary>
[ComVisible(true)]
[Guid("3B73A70F-CEE0-4F58-8D2E-17237AEA9F79")]
[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
public interface vdObject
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
    /// vdObject.ObjectType: returns the name of the object type.
    ///
    /// Read only property.
    /// </summary>
    [DispId(6017)]
    string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)] get; }
}

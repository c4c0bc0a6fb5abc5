using System.Runtime.CompilerServices;
using System.Reflection;
using System.Runtime.InteropServices;

namespace IxveVo;
/// <summary>
/// An interface that represents a LineType.
/// </summary>
[ComVisible(true)]
[DefaultMember("Name")]
[Guid("E1EB7342-CF47-4593-B834-287AC87063AB")]
[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
public interface vdLineType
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
    /// vdLineType::Name: Sets and gets the name of the LinetTpe
    ///
    /// Read/write property.
    /// </summary>
    [DispId(0)]
    string Name { [DispId(0)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// vdLineType::Comments: Gets and sets the comments of the linetype
    ///
    /// Read/write property.
    /// </summary>
    [DispId(1)]
    string Comments { [DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(1)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// vdLineType::NumDashes: Checks and sets the Number of Dashes till which the current shape is drawn
    /// </summary>
    [DispId(2)]
    int NumDashes { [DispId(2)] get; [DispId(2)] [param: In] set; }

    /// <summary>
    /// vdLineType::setDashAt: Sets the dash at dash index
    /// </summary>
    [DispId(3)]
    void SetDashAt([In] int Index, [In] double nvalue);

    /// <summary>
    /// vdLineType.DashAt: Returns the Vlaue at Specified Index
    /// </summary>
    [DispId(4)]
    double GetDashAt([In] int Index);

    /// <summary>
    /// vdLineType::segementLength: Returns Total Dash Length
    /// </summary>
    [DispId(5)]
    double SegmentLength { [DispId(5)] get; }

    /// <summary>
    /// vdLineType::GetIndex: Checks and Returns Current Index
    ///
    /// Read only property.
    /// </summary>
    [DispId(6)]
    int Index { [DispId(6)] get; }

    /// <summary>
    /// vdLineType.CopyFrom: Copys the information of one vdlinetype to other vdlinetype
    /// </summary>
    [DispId(7)]
    bool CopyFrom([In][MarshalAs(UnmanagedType.Interface)] vdLineType from);


    /// <summary>
    /// vdLineType::GetDashFlagAt: returns the flag for the dash at a position.
    /// </summary>
    [DispId(8)]
    short GetFlagAt([In] int Index);

    /// <summary>
    /// vdLineType::SetDashFlagAt: Sets the flags for the dash at a position
    /// </summary>
    [DispId(9)]
    void SetFlagAt([In] int Index, [In] short nvalue);

    /// <summary>
    /// vdLineType.GetShapeStyleAt:Gets Shape Style at Dash Index
    ///
    /// Read only method.
    /// </summary>
    [DispId(10)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetShapeStyleAt([In] int Index);

    /// <summary>
    /// vdLineType.SetShapeStyleAt: set the shape style at dash number [index]:
    /// </summary>
    [DispId(11)]
    void SetShapeStyleAt([In] int Index, [In][MarshalAs(UnmanagedType.BStr)] string nvalue);

    /// <summary>
    /// vdLineType::GetShapeNumberAt: Gets the shape number at dash index
    ///
    /// Read only property.
    /// </summary>
    [DispId(12)]
    short GetShapeNumberAt([In] int Index);

    /// <summary>
    /// vdLineType.SetShapeNumberAt: sets shape number at a Dash
    /// </summary>
    [DispId(13)]
    void SetShapeNumberAt([In] int Index, [In] short nvalue);

    /// <summary>
    /// vdLineType.GetShapeOffsetAt: gets shape offset at dash index:
    ///
    /// Read only Method.
    /// </summary>
    [DispId(14)]
    void GetShapeOffsetAt([In] int Index, [In][Out] ref double x, [In][Out] ref double y);

    /// <summary>
    /// vdLineType.SetShapeOffsetAt: Sets shape offset at dash index:
    /// </summary>
    [DispId(15)]
    void SetShapeOffsetAt([In] int Index, [In] double x, [In] double y);

    /// <summary>
    /// vdLineType.GetShapeScaleAt: gets the shape scale at dash index
    /// </summary>
    [DispId(16)]
    double GetShapeScaleAt([In] int Index);

    /// <summary>
    /// vdLineType.SetShapeScaleAt: Sets the shape scale at a Dash
    /// </summary>
    [DispId(17)]
    void SetShapeScaleAt([In] int Index, [In] double nvalue);

    /// <summary>
    /// vdLineType::getShapeRotationAt: Gets the shape Rotation at Index.
    ///
    /// Read only property.
    /// </summary>
    [DispId(18)]
    double GetShapeRotationAt([In] int Index);

    /// <summary>
    /// vdLineType::setShapeRotationAt: sets shape rotation at dash index number.
    /// </summary>
    [DispId(19)]
    void SetShapeRotationAt([In] int Index, [In] double nvalue);

    /// <summary>
    /// Returns the text stored at a dash position. Index uses the same dash numbering as GetDashAt,
    /// GetFlagAt and the other shape accessors. The value crosses the boundary as a BSTR, so
    /// callers get a managed string, not a native pointer.
    /// </summary>
    [DispId(20)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetTextAt([In] int Index);

    /// <summary>
    /// Counterpart of GetTextAt at the same dash index. The string is marshalled as a BSTR on the
    /// way in, so the native side receives its own copy of the caller's text.
    /// </summary>
    [DispId(21)]
    void SetTextAt([In] int Index, [In][MarshalAs(UnmanagedType.BStr)] string nvalue);

    /// <summary>
    /// DispId 6017 is used for ObjectType on every interface in this library. A script can
    /// therefore read the type name of any object through the same dispatch id without knowing its
    /// interface first.
    /// </summary>
    [DispId(6017)]
    string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)] get; }

    /// <summary>
    /// With PreserveSig the HRESULT is not turned into an exception. Since the managed signature
    /// returns void, a failure code from Update is dropped, and the caller cannot see whether it
    /// succeeded. Also, this interface declares DispId 6028 for Update, a different number from
    /// Update on vdLine, so late-bound callers must not assume the two are the same.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig)]
    [DispId(6028)]
    void Update();
}

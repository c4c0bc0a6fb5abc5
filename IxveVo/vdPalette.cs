using System.Collections;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// An interface that represents a vdPalette.
/// </summary>
[ComVisible(true)]
[Guid("2918EEBF-7865-459E-A075-32E1FCFD4ED3")]
[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
public interface vdPalette : IEnumerable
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
    int objectptr { [TypeLibFunc(TypeLibFuncFlags.FHidden)] [DispId(5000)] get; }

    /// <summary>
    /// vdPalette::GetItem: Gets Palette Item
    ///
    /// Read/write property.
    /// </summary>
    [DispId(0)]
    string this[int Index] { [DispId(0)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// DispId -4 is DISPID_NEWENUM, the id that For Each in Visual Basic and other scripting hosts
    /// asks for to enumerate the palette. Restricted and hidden keep it out of object browsers
    /// while leaving it callable. The new modifier redeclares IEnumerable.GetEnumerator so the
    /// dispatch attributes can be attached to it.
    /// </summary>
    [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
    [DispId(-4)]
    new IEnumerator GetEnumerator();

    /// <summary>
    /// vdPalette::Count:
    ///
    /// Read only property.
    /// </summary>
    [DispId(1)]
    int Count { [DispId(1)] get; }

    /// <summary>
    /// vdPalette::VdColorIndexToRGB: Converts vdcolor Index To RGB
    /// </summary>
    [DispId(10)]
    int VdColorIndexToRGB([In] short Index);

    /// <summary>
    /// Converts RGB To VdColor Index
    /// </summary>
    [DispId(2)]
    bool RGBToVdColorIndex([In] short RedValue, [In] short GreenValue, [In] short BlueValue, [In] short Index);

    /// <summary>
    /// Displays the windows color dialog box and returns the nearest vdIndex
    /// </summary>
    [DispId(3)]
    short GetColorDlg([In] short EnableExtraButtons, [In] short colorNo, [In][MarshalAs(UnmanagedType.BStr)] string ButtonCaption);

    /// <summary>
    /// vdPalette.SetDefault: Sets the default color palette of the document
    /// </summary>
    [DispId(4)]
    void SetDefault();

    /// <summary>
    /// vdPalette::getNearestColorIndex: Gets Nearest Color Index
    /// </summary>
    [DispId(5)]
    int GetNearestColorId([In] int RGBcolor);

    /// <summary>
    /// vdPalette.GetColorDlgEx implementation
    /// Invokes the Standard Color Dialog Box and returns a vdColor object
    /// </summary>
    /// <param name="flag">if ==  CHOOSEACAD_COLOR it does chooseacadcolor otherwise chooses standrd</param>
    [DispId(5035)]
    [return: MarshalAs(UnmanagedType.Interface)]
    vdColor GetColorDlgEx([In] short flag, [In] short EnableExtraButtons, [In][MarshalAs(UnmanagedType.Interface)] vdColor incolor, [In][MarshalAs(UnmanagedType.BStr)] string ButtonCaption);

    /// <summary>
    /// Shared DispId 6017, so palette objects report their type name through the same dispatch id
    /// as lines, line types and their collection.
    /// </summary>
    [DispId(6017)]
    string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)] get; }
}

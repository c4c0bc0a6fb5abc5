/// <summary>
/// Size is the managed footprint of the native object and must equal its native byte size. A stack
/// copy or array element uses this size, so a smaller value would let native code write past the
/// end of the managed storage.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPlotSettingsValidatorPE
{
  /// <summary>
  /// The only field is a private long. It fixes the struct's alignment at 8 bytes and is never
  /// read. Its contents are whatever the native side puts there.
  /// </summary>
  private long alignmentMember;

  /// <summary>
  /// This nested layout is 72 bytes, which is nine 8-byte slots. The outer struct keeps its own
  /// Size of 8 because a nested type adds nothing to the size of the type that encloses it.
  /// </summary>
  [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 72)]
  [System.Runtime.CompilerServices.NativeCppClass]
  [System.CLSCompliant(false)]
  public struct psvPaperInfo
  {
    /// <summary>
    /// Only the first 8 bytes have a field; the other 64 bytes exist only because of Size. Adding
    /// fields must not push the sequential layout past 72 bytes, or the type stops matching the
    /// native object.
    /// </summary>
    private long alignmentMember;
  }
}

/// <summary>
/// The entity and table placeholders in this file are 16 bytes, while most of the _Dumper types
/// beside them are 8 bytes. Each Size stands on its own, so a change to one entity does not carry
/// over to its dumper.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPoint
{
  /// <summary>
  /// Copies of this struct move all 16 bytes, not just this field, because the runtime copies the
  /// full declared Size.
  /// </summary>
  private long alignmentMember;
}

/// <summary>
/// This is an 8-byte dumper placeholder, so one long fills it exactly with no trailing padding.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPoint_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// A 16-byte layout gives two 8-byte slots. Only the first is named; the second is reserved by Size
/// alone.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolyFaceMesh
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolyFaceMeshVertex
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolyFaceMesh_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolygonMesh
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolygonMeshVertex
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolygonMesh_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolyline
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbPolyline_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbProxyEntity_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRadialDimension
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRadialDimension_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRasterImage
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRasterImageDef
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRasterImage_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRay
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRay_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRegion_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRotatedDimension
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbRotatedDimension_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSection
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSectionObject_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbShape_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSolid
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSolid_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSortentsTable
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSpatialFilter
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSpline
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSpline_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSubDMesh
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSubDMesh_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// This layout is 24 bytes, which differs from the 16-byte records around it. Code that allocates
/// it must use sizeof or Marshal.SizeOf rather than assume the common 16.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSubentId
{
  /// <summary>
  /// The alignment field covers 8 of the 24 bytes. The rest must stay unnamed so no managed code
  /// reads native state it does not own.
  /// </summary>
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSymbolTable
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSymbolTableIterator
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbSymbolTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbTable_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbText
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbTextStyleTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbText_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbTrace
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbTrace_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbUCSTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbUnderlayDefinition
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbUnderlayReference
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbViewTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbViewport
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbViewportTable
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbViewportTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbViewport_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbWipeoutVariables
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbWipeout_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbXline
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbXline_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbXrecord
{
  private long alignmentMember;
}

/// <summary>
/// At 40 bytes this path layout is larger than the single identifier layouts in this file. Its Size
/// must be updated together with the native type whenever either one changes.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 40)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDbXrefFullSubentPath
{
  private long alignmentMember;
}

/// <summary>
/// The dumpers in this part of the file are 24 bytes, unlike the 8-byte dumpers earlier. Do not
/// normalise them to one size, since each Size mirrors its own native counterpart.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgArc2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgArc3d_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// This 176-byte value type is much larger than a handle. Passing it by value copies all 176 bytes,
/// so pass it by reference or pointer on hot paths.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 176)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBECXMLVariant
{
  /// <summary>
  /// The single long gives 8-byte alignment. 176 divides evenly by 8 (22 slots), so no tail padding
  /// is added.
  /// </summary>
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBSplineCurve2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBSplineCurve3d
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBSplineCurve3d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBSplineSurface_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// This is 8 bytes, exactly one long. Shrinking Size below 8 would conflict with the field, since
/// the explicit Size cannot make the struct smaller than its fields need.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBinXMLItem
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBinXMLNode
{
  private long alignmentMember;
}

/// <summary>
/// This layout is 192 bytes, or 24 eight-byte slots. It is kept separate from the 176-byte variant
/// above, and the two are not interchangeable.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 192)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgBinXMLValue
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgCellHeader2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgCellHeader3d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgColorTable
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgComplexCurve
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgComplexShape
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgComplexShape_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgComplexString
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgComplexString_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgCone_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgCurve2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgCurve3d_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// The database placeholder is 24 bytes, the same as the dumpers around it. That follows from its
/// own Size, not from any shared base.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDatabase
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDatabase_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDependencyLinkage
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDimStyleTableRecord_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDimStyleTable_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDimension_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// At 1528 bytes this is by far the largest layout here; 1528 / 8 = 191 slots. Avoid putting it on
/// the stack in deep recursion, and never copy it by value by accident.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 1528)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgDumper
{
  /// <summary>
  /// The field only sets alignment. The remaining 1520 bytes belong entirely to native code.
  /// </summary>
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgElement
{
  private long alignmentMember;
}

/// <summary>
/// This identifier is 8 bytes, so it fits in one register. It can be passed by value cheaply,
/// unlike the larger entity placeholders.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgElementId
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgElementIterator
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgEllipse2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgEllipse3d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgFillColorLinkage
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgFontTable
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgFontTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgGeoDataInfo
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgGraphicsElement
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 8)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgHatchPattern
{
  private long alignmentMember;
}

/// <summary>
/// This 168-byte services object is 21 eight-byte slots. Its Size has to track the native object
/// exactly, like every other layout here.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 168)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgHostAppServices
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLevelMask
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLevelTable
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLevelTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLevelTableRecord_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLevelTable_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLine2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLine3d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLineString2d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLineString3d
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLineString3d_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLineStyleTableRecord
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLineStyleTableRecord_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgLineStyleTable_Dumper
{
  private long alignmentMember;
}

/// <summary>
/// The outer struct is 16 bytes. The nested FacePoint has its own 80-byte size, and declaring it
/// inside does not change the outer layout.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshFaceLoops
{
  private long alignmentMember;

  /// <summary>
  /// UnsafeValueType makes the runtime treat this struct like a fixed buffer and add overrun checks
  /// around stack copies. It is 80 bytes, or ten 8-byte slots.
  /// </summary>
  [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 80)]
  [System.CLSCompliant(false)]
  [System.Runtime.CompilerServices.UnsafeValueType]
  [System.Runtime.CompilerServices.NativeCppClass]
  public struct FacePoint
  {
    /// <summary>
    /// This long is the only declared field of an 80-byte value. Native code owns the other 72
    /// bytes.
    /// </summary>
    private long alignmentMember;
  }
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshFaceLoops_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshPointCloud_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshQuadGrid
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshQuadGrid_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshQuadList
{
  private long alignmentMember;

  /// <summary>
  /// This is 96 bytes with a double as the alignment field. A double aligns to 8 just like a long,
  /// so the choice of field type does not move the layout. 96 / 8 = 12 slots.
  /// </summary>
  [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 96)]
  [System.CLSCompliant(false)]
  [System.Runtime.CompilerServices.UnsafeValueType]
  [System.Runtime.CompilerServices.NativeCppClass]
  public struct Quad
  {
    /// <summary>
    /// The field is a double rather than a long, but nothing reads it. It affects only alignment
    /// and how a debugger displays the bytes.
    /// </summary>
    private double alignmentMember;
  }
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshQuadList_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshTriangleGrid
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshTriangleGrid_Dumper
{
  private long alignmentMember;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 16)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshTriangleList
{
  private long alignmentMember;

  /// <summary>
  /// This is 72 bytes, or nine 8-byte slots. UnsafeValueType applies the same stack overrun checks
  /// as on the other nested mesh types.
  /// </summary>
  [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 72)]
  [System.CLSCompliant(false)]
  [System.Runtime.CompilerServices.UnsafeValueType]
  [System.Runtime.CompilerServices.NativeCppClass]
  public struct Triangle
  {
    /// <summary>
    /// This double sets 8-byte alignment. It matches Quad and makes no claim about the native
    /// contents.
    /// </summary>
    private double alignmentMember;
  }
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Size = 24)]
[System.Runtime.CompilerServices.NativeCppClass]
internal struct OdDgMeshTriangleList_Dumper
{
  private long alignmentMember;
}

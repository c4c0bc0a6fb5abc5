#pragma warning disable 1591

namespace IxveVo
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// FDual makes the interface callable through both its vtable and IDispatch, and FDispatchable
    /// marks it usable by automation clients. Early-bound callers use vtable slots that follow the
    /// declaration order below, so inserting, removing or reordering members breaks clients built
    /// against the current layout. The GUID is the interface's identity in COM, and changing it
    /// makes existing clients' QueryInterface calls for it fail.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("7479517A-07B7-4B00-AF05-6D8E18B4E85F")]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    public interface vdArc
    {
        /// <summary>
        /// The accessor repeats the property's DispId, so keep both numbers in step if one ever
        /// changes, because late-bound clients call the member by that number. The result is
        /// marshaled as an IDispatch pointer, so unless a client queries it for another interface,
        /// it can call it only late-bound.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6010)]
        object WrapperObject { [System.Runtime.InteropServices.DispIdAttribute(6010)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch) ] get; }
        
        /// <summary>
        /// FHidden keeps this read-only value out of type-library browsers. It stays callable
        /// through the vtable or by DispId 5000. It is a 32-bit int regardless of process bitness.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5000)]
        int objectptr { [System.Runtime.InteropServices.DispIdAttribute(5000), System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden) ] get; }
        
        /// <summary>
        /// BStr marshals the string as a COM BSTR in both directions, and the setter's In attribute
        /// means the value flows only from caller to implementation. Handle, LayerName, URL,
        /// ToolTip and hatchBlock follow the same read-write pattern.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        string Label { [System.Runtime.InteropServices.DispIdAttribute(1)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; [System.Runtime.InteropServices.DispIdAttribute(1)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] set; }
        
        /// <summary>
        /// No setter is declared, so COM clients can read this value but have no member to assign
        /// it through.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        string Type { [System.Runtime.InteropServices.DispIdAttribute(7)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        int ID { [System.Runtime.InteropServices.DispIdAttribute(8) ] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(54)]
        string Handle { [System.Runtime.InteropServices.DispIdAttribute(54)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; [System.Runtime.InteropServices.DispIdAttribute(54)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] set; }

        /// <summary>
        /// Update, Erase, Invalidate and DrawGrips take no arguments and return nothing. A caller
        /// therefore learns of failure only through the call's HRESULT, which managed callers see
        /// as an exception.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        void Update();

        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void Erase();
        
        /// <summary>
        /// The copy is returned through the vdPrimary interface rather than this one, so a client
        /// that needs the members declared here on the copy must query the returned pointer for
        /// this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        vdPrimary Copy();

        /// <summary>
        /// The property is read-only, so the returned object can be used but not replaced through
        /// it. PenColor, FillBkColor, FillColor and LayerEntity follow the same read-only
        /// interface-pointer pattern.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        vdXProperties XProperties { [System.Runtime.InteropServices.DispIdAttribute(100)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
        
        /// <summary>
        /// A .NET bool in a COM interface marshals as VARIANT_BOOL by default, so COM clients see
        /// true as -1 rather than 1. ShowGrips, ShowBoundary and DrawPatternMethod2 behave the same
        /// way.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4096)]
        bool Deleted { [System.Runtime.InteropServices.DispIdAttribute(4096) ] get; [System.Runtime.InteropServices.DispIdAttribute(4096)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        string LayerName { [System.Runtime.InteropServices.DispIdAttribute(2)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; [System.Runtime.InteropServices.DispIdAttribute(2)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        VdConstHighLight HighLight { [System.Runtime.InteropServices.DispIdAttribute(3) ] get; [System.Runtime.InteropServices.DispIdAttribute(3)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        vdColor PenColor { [System.Runtime.InteropServices.DispIdAttribute(4)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        VdConstPen PenStyle { [System.Runtime.InteropServices.DispIdAttribute(5) ] get; [System.Runtime.InteropServices.DispIdAttribute(5)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// PenWidth, Thickness and LineTypeScale are plain doubles passed by value, and this
        /// declaration puts no range on them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        double PenWidth { [System.Runtime.InteropServices.DispIdAttribute(6) ] get; [System.Runtime.InteropServices.DispIdAttribute(6)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        bool VisibleOnScreen { [System.Runtime.InteropServices.DispIdAttribute(9) ] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        bool Visible { [System.Runtime.InteropServices.DispIdAttribute(10) ] get; }

        [System.Runtime.InteropServices.DispIdAttribute(11)]
        void Invalidate();
        
        /// <summary>
        /// Struct on an object return marshals it as a VARIANT, so the bounding box arrives in
        /// whatever variant form the implementation chooses. Callers should check the variant type
        /// before unpacking it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object GetBoundingBox();
        
        /// <summary>
        /// Both points are VARIANTs, so the declaration fixes neither their shape nor their
        /// dimension. The compiler cannot catch a point in the wrong form; only the implementation
        /// decides what it accepts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void Move([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object FromPoint, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object ToPoint);
        
        /// <summary>
        /// Rotate and Scale share one shape: a VARIANT base point followed by a scalar passed by
        /// value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        void Rotate([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BasePoint, [System.Runtime.InteropServices.In()] double RotAngle);
        
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        void Scale([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BasePoint, [System.Runtime.InteropServices.In()] double ScaleFactor);
        
        /// <summary>
        /// The other entity crosses as a vdFigure interface pointer, so any object implementing
        /// that interface can be passed. The result is a VARIANT whose content, including when
        /// nothing intersects, is set by the implementation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object IntersectWith([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] vdFigure pEntity, [System.Runtime.InteropServices.In()] VdConstInters intersectOption);
        
        /// <summary>
        /// thisEntity and newEntity are marshaled in both directions: the caller passes its current
        /// references and reads back whatever the implementation stores in them. Managed callers
        /// must pass both with ref and may find either replaced. The bool result is reported
        /// separately from those references.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4031)]
        bool Break([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object p1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object p2, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref vdFigure thisEntity, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref vdFigure newEntity);
        
        /// <summary>
        /// This has exactly the same parameters as Scale under a different DispId, so callers can
        /// tell the two apart only by name or id, not by signature.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(120)]
        void ScaleEntity([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BasePoint, [System.Runtime.InteropServices.In()] double ScaleFactor);
        
        [System.Runtime.InteropServices.DispIdAttribute(50)]
        bool ShowGrips { [System.Runtime.InteropServices.DispIdAttribute(50) ] get; [System.Runtime.InteropServices.DispIdAttribute(50)] [param: System.Runtime.InteropServices.In() ] set; }

        /// <summary>
        /// Grips is read-only and comes back as a VARIANT, so its element layout is defined by the
        /// implementation, not by this declaration.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(51)]
        object Grips { [System.Runtime.InteropServices.DispIdAttribute(51)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct) ] get; }

        [System.Runtime.InteropServices.DispIdAttribute(52)]
        void DrawGrips();

        /// <summary>
        /// dz defaults to 0 and is recorded in the type library as an optional parameter. For
        /// example, MoveGripPointsAt(idx, 2.5, -1) sends dx = 2.5, dy = -1 and dz = 0. Indexes is a
        /// VARIANT, so its form is likewise up to the implementation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(53)]
        void MoveGripPointsAt([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Indexes, [System.Runtime.InteropServices.In()] double dx, [System.Runtime.InteropServices.In()] double dy, [System.Runtime.InteropServices.In()] double dz = 0);
        
        [System.Runtime.InteropServices.DispIdAttribute(55)]
        double Thickness { [System.Runtime.InteropServices.DispIdAttribute(55) ] get; [System.Runtime.InteropServices.DispIdAttribute(55)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// Area and Length are read-only, so they can be queried but never assigned through this
        /// interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(56)]
        double Area { [System.Runtime.InteropServices.DispIdAttribute(56) ] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(57)]
        double Length { [System.Runtime.InteropServices.DispIdAttribute(57) ] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(58)]
        string URL { [System.Runtime.InteropServices.DispIdAttribute(58)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; [System.Runtime.InteropServices.DispIdAttribute(58)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(59)]
        string ToolTip { [System.Runtime.InteropServices.DispIdAttribute(59)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; [System.Runtime.InteropServices.DispIdAttribute(59)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(60)]
        vdLayer LayerEntity { [System.Runtime.InteropServices.DispIdAttribute(60)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
        
        /// <summary>
        /// KeepEntity defaults to false, so Explode() with no arguments is the same call as
        /// Explode(false). The exploded result returns as a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4030)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object Explode([System.Runtime.InteropServices.In()] bool KeepEntity = false);
        
        [System.Runtime.InteropServices.DispIdAttribute(1000)]
        double LineTypeScale { [System.Runtime.InteropServices.DispIdAttribute(1000) ] get; [System.Runtime.InteropServices.DispIdAttribute(1000)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(1001)]
        VdConstLineWeight LineWeight { [System.Runtime.InteropServices.DispIdAttribute(1001) ] get; [System.Runtime.InteropServices.DispIdAttribute(1001)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// Both the getter and the setter use a VARIANT, so the setter accepts any variant, and the
        /// compiler does not check that the value has the form of a vector.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(340)]
        object ExtrusionVector { [System.Runtime.InteropServices.DispIdAttribute(340)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct) ] get; [System.Runtime.InteropServices.DispIdAttribute(340)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct) ] set; }
        
        /// <summary>
        /// Renaming a member changes the name late-bound clients look up, even when its DispId
        /// stays the same, so this spelling, Transformby, is part of the contract.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(341)]
        void Transformby([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] vdmatrix mat);
        
        /// <summary>
        /// Both arguments are passed by value. The sampled points return as a VARIANT whose layout
        /// the implementation defines.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5007)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object GetSamplePoints([System.Runtime.InteropServices.In()] int CurveResolution, [System.Runtime.InteropServices.In()] double PixelSize);
        
        /// <summary>
        /// Parameter names are written into the type library, so the spelling numCurveSegmnets
        /// matters to callers that pass named arguments through IDispatch.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5105)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        vdPolyface GetPolyFace([System.Runtime.InteropServices.In()] int numCurveSegmnets);
        
        /// <summary>
        /// The center point is read and written as a VARIANT. Unlike the point arguments of Move or
        /// Rotate, it can be read back as well as set.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        object CenterPoint { [System.Runtime.InteropServices.DispIdAttribute(20)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] get; [System.Runtime.InteropServices.DispIdAttribute(20)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct) ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        double Radius { [System.Runtime.InteropServices.DispIdAttribute(21) ] get; [System.Runtime.InteropServices.DispIdAttribute(21)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// The fill colors are read-only interface pointers, just like PenColor.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5047)]
        vdColor FillBkColor { [System.Runtime.InteropServices.DispIdAttribute(5047)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(5048)]
        vdColor FillColor { [System.Runtime.InteropServices.DispIdAttribute(5048)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
        
        [System.Runtime.InteropServices.DispIdAttribute(5045)]
        VdConstFill FillMode { [System.Runtime.InteropServices.DispIdAttribute(5045) ] get; [System.Runtime.InteropServices.DispIdAttribute(5045)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// StartAngle and EndAngle are independent read-write doubles, and this declaration
        /// enforces no range or ordering between them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        double EndAngle { [System.Runtime.InteropServices.DispIdAttribute(25) ] get; [System.Runtime.InteropServices.DispIdAttribute(25)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        double StartAngle { [System.Runtime.InteropServices.DispIdAttribute(26) ] get; [System.Runtime.InteropServices.DispIdAttribute(26)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(5046)]
        string hatchBlock { [System.Runtime.InteropServices.DispIdAttribute(5046)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; [System.Runtime.InteropServices.DispIdAttribute(5046)] [param: System.Runtime.InteropServices.In()] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        double hatchScale { [System.Runtime.InteropServices.DispIdAttribute(28) ] get; [System.Runtime.InteropServices.DispIdAttribute(28)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(1002)]
        double hatchAngle { [System.Runtime.InteropServices.DispIdAttribute(1002) ] get; [System.Runtime.InteropServices.DispIdAttribute(1002)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// The hatch pattern is set and read through a pair of methods rather than a property. Both
        /// pass it as a vdHatchPattern interface pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5074)]
        void SetHatchPattern([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] vdHatchPattern pattern);
        
        [System.Runtime.InteropServices.DispIdAttribute(5075)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        vdHatchPattern GetHatchPattern();
        
        [System.Runtime.InteropServices.DispIdAttribute(5109)]
        bool ShowBoundary { [System.Runtime.InteropServices.DispIdAttribute(5109) ] get; [System.Runtime.InteropServices.DispIdAttribute(5109)] [param: System.Runtime.InteropServices.In() ] set; }
        
        [System.Runtime.InteropServices.DispIdAttribute(5112)]
        bool DrawPatternMethod2 { [System.Runtime.InteropServices.DispIdAttribute(5112) ] get; [System.Runtime.InteropServices.DispIdAttribute(5112)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// SolidFillTransparency is a plain int with no bounds set here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5114)]
        int SolidFillTransparency { [System.Runtime.InteropServices.DispIdAttribute(5114) ] get; [System.Runtime.InteropServices.DispIdAttribute(5114)] [param: System.Runtime.InteropServices.In() ] set; }
        
        /// <summary>
        /// ObjectType is a read-only BSTR under DispId 6017, separate from Type under DispId 7.
        /// Clients can read both.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6017)]
        string ObjectType { [System.Runtime.InteropServices.DispIdAttribute(6017)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr) ] get; }
    }
}
#pragma warning restore 1591

/*
 * Declares the COM-visible dual interface through which this object is exposed to COM clients,
 * either by vtable calls or late-bound through IDispatch using the listed dispatch IDs. It covers
 * identity members such as Label, Handle, ID and Type, drawing attributes such as layer, pen, line
 * weight and visibility, and geometric operations such as Move, Rotate, Scale, Transformby, Break
 * and Explode. It also covers grip editing and view settings such as Center, Width, Height,
 * ViewCenter and ViewSize. Strings cross as BSTR, untyped object values cross as VARIANT, and
 * related objects cross as interface pointers, so any implementation must honour those marshalling
 * rules.
 */
using System;
using System.Collections.Concurrent;
using System.Runtime.InteropServices;


namespace IxveVo
{
    /// <summary>
    /// The Guid is the identity COM clients query for. In a dual interface the vtable slots follow
    /// declaration order, so changing the Guid, or reordering, adding or removing members, breaks
    /// early-bound clients built against the current layout.
    /// </summary>
    [ComVisible(true)]
    [Guid("B8F2060C-42D0-4327-B056-D39322307B3C")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface vdViewport
    {
        /// <summary>
        /// Returned as an IDispatch pointer, so the value must be an object COM can expose for
        /// late-bound calls.
        /// </summary>
        [DispId(6010)]
        object WrapperObject
        {
            [DispId(6010)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// FHidden keeps this getter out of object browsers built from the type library, but it
        /// stays callable through DispId 5000.
        /// </summary>
        [DispId(5000)]
        int objectptr
        {
            [DispId(5000)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// The getter and setter share DispId 1, and IDispatch callers tell them apart by the
        /// property-get or property-put invoke flag. The [In] on the value means it is marshalled
        /// only from caller to object.
        /// </summary>
        [DispId(1)]
        string Label
        {
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        /// <summary>
        /// No setter is declared, so DispId 7 supports only property-get.
        /// </summary>
        [DispId(7)]
        string Type
        {
            [DispId(7)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        [DispId(8)]
        int ID
        {
            [DispId(8)]
            get;
        }

        [DispId(54)]
        string Handle
        {
            [DispId(54)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(54)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        [DispId(12)]
        void Update();

        [DispId(13)]
        void Erase();

        /// <summary>
        /// Copy is declared to return vdPrimary rather than vdViewport, so a caller that needs the
        /// members here must cast or query the result for this interface.
        /// </summary>
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPrimary Copy();

        [DispId(100)]
        vdXProperties XProperties
        {
            [DispId(100)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(4096)]
        bool Deleted
        {
            [DispId(4096)]
            get;
            [DispId(4096)]
            [param: In]
            set;
        }

        [DispId(2)]
        string LayerName
        {
            [DispId(2)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(2)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        [DispId(3)]
        VdConstHighLight HighLight
        {
            [DispId(3)]
            get;
            [DispId(3)]
            [param: In]
            set;
        }

        [DispId(4)]
        vdColor PenColor
        {
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(5)]
        VdConstPen PenStyle
        {
            [DispId(5)]
            get;
            [DispId(5)]
            [param: In]
            set;
        }

        [DispId(6)]
        double PenWidth
        {
            [DispId(6)]
            get;
            [DispId(6)]
            [param: In]
            set;
        }

        [DispId(9)]
        bool VisibleOnScreen
        {
            [DispId(9)]
            get;
        }

        [DispId(10)]
        bool Visible
        {
            [DispId(10)]
            get;
        }

        [DispId(11)]
        void Invalidate();

        /// <summary>
        /// The bounding box comes back as a VARIANT, so callers must check the runtime type of the
        /// returned value before using it.
        /// </summary>
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();

        /// <summary>
        /// Both points are VARIANTs marked [In], so Move receives them by value and cannot hand
        /// changed points back.
        /// </summary>
        [DispId(16)]
        void Move([In] [MarshalAs(UnmanagedType.Struct)] object FromPoint, [In] [MarshalAs(UnmanagedType.Struct)] object ToPoint);

        [DispId(17)]
        void Rotate([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);

        [DispId(18)]
        void Scale([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

        /// <summary>
        /// The other figure is passed as an interface pointer and the result returns as a VARIANT,
        /// and intersectOption picks a VdConstInters mode.
        /// </summary>
        [DispId(19)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IntersectWith([In] [MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);

        /// <summary>
        /// thisEntity and newEntity are by-reference [In][Out] interface pointers, so the
        /// implementation may replace either one and the caller sees the replacement after the
        /// call. The bool return is reported separately from those two references.
        /// </summary>
        [DispId(4031)]
        bool Break([In] [MarshalAs(UnmanagedType.Struct)] object p1, [In] [MarshalAs(UnmanagedType.Struct)] object p2, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

        /// <summary>
        /// ScaleEntity has the same parameters as Scale but its own DispId 120, so late-bound
        /// callers choose between them only by name or id.
        /// </summary>
        [DispId(120)]
        void ScaleEntity([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

        [DispId(50)]
        bool ShowGrips
        {
            [DispId(50)]
            get;
            [DispId(50)]
            [param: In]
            set;
        }

        /// <summary>
        /// Grips has no setter, and the declared member that takes grip indexes with offsets is
        /// MoveGripPointsAt.
        /// </summary>
        [DispId(51)]
        object Grips
        {
            [DispId(51)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
        }

        [DispId(52)]
        void DrawGrips();

        /// <summary>
        /// Indexes arrives as a VARIANT. Because dz defaults to 0.0, a C# call such as (idx, 5.0,
        /// -2.0) sends dx = 5.0, dy = -2.0 and dz = 0.0.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In] [MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0.0);

        [DispId(55)]
        double Thickness
        {
            [DispId(55)]
            get;
            [DispId(55)]
            [param: In]
            set;
        }

        [DispId(56)]
        double Area
        {
            [DispId(56)]
            get;
        }

        [DispId(57)]
        double Length
        {
            [DispId(57)]
            get;
        }

        [DispId(58)]
        string URL
        {
            [DispId(58)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(58)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        [DispId(59)]
        string ToolTip
        {
            [DispId(59)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(59)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        [DispId(60)]
        vdLayer LayerEntity
        {
            [DispId(60)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// KeepEntity defaults to false, so Explode() from C# is the same call as Explode(false),
        /// and the result comes back as a VARIANT.
        /// </summary>
        [DispId(4030)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Explode([In] bool KeepEntity = false);

        [DispId(1000)]
        double LineTypeScale
        {
            [DispId(1000)]
            get;
            [DispId(1000)]
            [param: In]
            set;
        }

        [DispId(1001)]
        VdConstLineWeight LineWeight
        {
            [DispId(1001)]
            get;
            [DispId(1001)]
            [param: In]
            set;
        }

        /// <summary>
        /// The getter and setter both use VARIANT, so a value read here can be passed straight back
        /// to the setter.
        /// </summary>
        [DispId(340)]
        object ExtrusionVector
        {
            [DispId(340)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(340)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        /// <summary>
        /// The matrix is an [In] interface pointer, so no replacement reference is returned to the
        /// caller.
        /// </summary>
        [DispId(341)]
        void Transformby([In] [MarshalAs(UnmanagedType.Interface)] vdmatrix mat);

        /// <summary>
        /// No defaults are declared here, unlike MoveGripPointsAt and Explode, so every caller must
        /// pass both arguments.
        /// </summary>
        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);

        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In] int numCurveSegmnets);

        /// <summary>
        /// Center, Axis3DRotations, TargetPoint, ViewCenter and FrozenLayerList all use the same
        /// VARIANT get/put pattern inside the 300 to 310 DispId block, with each getter and setter
        /// sharing one id.
        /// </summary>
        [DispId(300)]
        object Center
        {
            [DispId(300)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(300)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        [DispId(301)]
        double Width
        {
            [DispId(301)]
            get;
            [DispId(301)]
            [param: In]
            set;
        }

        [DispId(302)]
        double Height
        {
            [DispId(302)]
            get;
            [DispId(302)]
            [param: In]
            set;
        }

        [DispId(303)]
        string ClipObjHandle
        {
            [DispId(303)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(303)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        [DispId(304)]
        object Axis3DRotations
        {
            [DispId(304)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(304)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        [DispId(305)]
        object TargetPoint
        {
            [DispId(305)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(305)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        [DispId(306)]
        VdConstDrawMode View3DMode
        {
            [DispId(306)]
            get;
            [DispId(306)]
            [param: In]
            set;
        }

        [DispId(307)]
        VdConstShowEdge showEdge
        {
            [DispId(307)]
            get;
            [DispId(307)]
            [param: In]
            set;
        }

        [DispId(308)]
        object ViewCenter
        {
            [DispId(308)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(308)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        [DispId(309)]
        double ViewSize
        {
            [DispId(309)]
            get;
            [DispId(309)]
            [param: In]
            set;
        }

        [DispId(310)]
        object FrozenLayerList
        {
            [DispId(310)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(310)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        /// <summary>
        /// Sections, BkColorEx and Render are getter-only interface pointers, so no replacement
        /// object can be assigned through this interface.
        /// </summary>
        [DispId(4014)]
        vdSectionClips Sections
        {
            [DispId(4014)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(4085)]
        vdColor BkColorEx
        {
            [DispId(4085)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(6017)]
        string ObjectType
        {
            [DispId(6017)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        [DispId(6025)]
        vdRender Render
        {
            [DispId(6025)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// EdgeColor is a plain int, while PenColor and BkColorEx return vdColor interfaces.
        /// </summary>
        [DispId(6044)]
        int EdgeColor
        {
            [DispId(6044)]
            get;
            [DispId(6044)]
            [param: In]
            set;
        }
    }
}

/*
 * Declares a dual COM interface for a dimension entity, so COM clients can call it through its
 * vtable or late-bound through IDispatch. Late-bound callers find each member by its DispId.
 * Early-bound callers use the vtable slot set by the member's position in the declaration, so both
 * the numbers and the member order are part of the contract. Strings cross as BSTRs, object
 * members cross as VARIANTs (WrapperObject's getter crosses as a raw IDispatch pointer), and other
 * interface types cross as interface pointers. Each property's getter and setter share one DispId
 * and are told apart by the kind of invoke.
 */
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// ComVisible exposes the interface to COM and the Guid fixes its interface ID; changing the
    /// Guid or the dual/dispatchable flags changes the identity clients bind to, and clients built
    /// against the old ID would no longer find it.
    /// </summary>
    [ComVisible(true)]
    [Guid("225AD6A6-FAEE-4499-9A2C-CBFCB8298DB4")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface vdDimension
    {
        /// <summary>
        /// The getter returns an IDispatch pointer rather than a VARIANT, so the caller receives an
        /// object it can drive by name through late binding.
        /// </summary>
        [DispId(6010)]
        object WrapperObject
        {
            [DispId(6010)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// The getter is flagged hidden in the type library, so type-library browsers leave it out,
        /// but it can still be invoked through DispId 5000.
        /// </summary>
        [DispId(5000)]
        int objectptr
        {
            [DispId(5000)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// Both accessors repeat DispId 1 so that IDispatch property-get and property-put calls
        /// reach the same member. The setter's In flag marks the value as passed only into the
        /// callee.
        /// </summary>
        [DispId(1)]
        string Label
        {
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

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
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(12)]
        void Update();

        [DispId(13)]
        void Erase();

        /// <summary>
        /// The result is typed as vdPrimary, not vdDimension, so a caller that needs dimension
        /// members must cast it, which issues a QueryInterface on the returned pointer.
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

        /// <summary>
        /// A bool in a COM interface marshals as VARIANT_BOOL by default, so true crosses as -1 and
        /// false as 0.
        /// </summary>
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
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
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

        /// <summary>
        /// This property has only a get accessor, so assigning a different color object is not part
        /// of this interface.
        /// </summary>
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
        /// The result is an untyped VARIANT. Callers must check what managed type it arrived as
        /// before using it.
        /// </summary>
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();

        /// <summary>
        /// Both arguments go in as VARIANTs, so the marshaler converts whatever is passed; a
        /// double[] becomes a SAFEARRAY of doubles, for example. Nothing at compile time limits
        /// their shape.
        /// </summary>
        [DispId(16)]
        void Move([In][MarshalAs(UnmanagedType.Struct)] object FromPoint, [In][MarshalAs(UnmanagedType.Struct)] object ToPoint);

        [DispId(17)]
        void Rotate([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);

        [DispId(18)]
        void Scale([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

        [DispId(19)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IntersectWith([In][MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);

        /// <summary>
        /// Unlike the other methods, the two figure parameters are passed by reference as In/Out.
        /// The callee may replace the caller's variables with different interface pointers, so read
        /// both back after the call rather than relying on the references passed in.
        /// </summary>
        [DispId(4031)]
        bool Break([In][MarshalAs(UnmanagedType.Struct)] object p1, [In][MarshalAs(UnmanagedType.Struct)] object p2, [In][Out][MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In][Out][MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

        [DispId(120)]
        void ScaleEntity([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

        [DispId(50)]
        bool ShowGrips
        {
            [DispId(50)]
            get;
            [DispId(50)]
            [param: In]
            set;
        }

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
        /// dz defaults to 0 and is recorded as optional. For example, MoveGripPointsAt(idx, 2.0,
        /// 3.0) sends dx 2, dy 3 and dz 0, while Indexes travels as a VARIANT.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In][MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0d);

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
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(59)]
        string ToolTip
        {
            [DispId(59)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(59)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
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
        /// KeepEntity is optional with a default of false, so Explode() with no argument passes
        /// false. The result comes back as an untyped VARIANT.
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

        [DispId(340)]
        object ExtrusionVector
        {
            [DispId(340)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(340)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        /// <summary>
        /// The matrix is passed as an interface pointer, so the callee works with the caller's own
        /// matrix object rather than a copy.
        /// </summary>
        [DispId(341)]
        void Transformby([In][MarshalAs(UnmanagedType.Interface)] vdmatrix mat);

        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);

        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In] int numCurveSegmnets);

        /// <summary>
        /// This read-write VARIANT property converts in both directions. The managed type the
        /// getter yields depends on what the callee puts in the VARIANT, not on the type that was
        /// assigned.
        /// </summary>
        [DispId(20)]
        object DefPoint1
        {
            [DispId(20)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(20)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(21)]
        object DefPoint2
        {
            [DispId(21)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(21)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(22)]
        object TextPosition
        {
            [DispId(22)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(22)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(23)]
        object LinePosition
        {
            [DispId(23)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(23)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(24)]
        string StyleName
        {
            [DispId(24)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(24)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

        [DispId(25)]
        string dimText
        {
            [DispId(25)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(25)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Enum-typed members such as this one cross as their underlying integer, and the marshaler
        /// does not check the value against the enum's defined names.
        /// </summary>
        [DispId(26)]
        VdConstDimType dimType
        {
            [DispId(26)]
            get;
            [DispId(26)]
            [param: In]
            set;
        }

        [DispId(27)]
        double Rotation
        {
            [DispId(27)]
            get;
            [DispId(27)]
            [param: In]
            set;
        }

        [DispId(28)]
        double DimLength
        {
            [DispId(28)]
            get;
        }

        /// <summary>
        /// GetDimOverWriteValue, SetDimOverWriteValue and HasOverWriteValue all take a
        /// VdConstDimOverWrite key. The value travels as a VARIANT in both directions, and nothing
        /// in the signatures ties a VARIANT type to a key, so callers must check what comes back.
        /// </summary>
        [DispId(3702)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetDimOverWriteValue([In] VdConstDimOverWrite idtype);

        [DispId(3703)]
        void SetDimOverWriteValue([In] VdConstDimOverWrite idtype, [In][MarshalAs(UnmanagedType.Struct)] object nvalue);

        [DispId(4058)]
        object DefPoint3
        {
            [DispId(4058)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(4058)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(4059)]
        object DefPoint4
        {
            [DispId(4059)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(4059)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(5038)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFormattedText();

        [DispId(5085)]
        bool HasOverWriteValue([In] VdConstDimOverWrite idtype);

        /// <summary>
        /// This is a read-only BSTR property. When called through the runtime callable wrapper, the
        /// returned BSTR is copied into a managed string and then freed by the marshaler.
        /// </summary>
        [DispId(6017)]
        string ObjectType
        {
            [DispId(6017)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }
}

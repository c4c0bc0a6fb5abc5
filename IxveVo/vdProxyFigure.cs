/*
 * Declares the COM-visible dual interface of a drawing figure. It covers identity and labelling,
 * layer and pen attributes, geometric edits such as move, rotate, scale, transform, break and
 * explode, grip editing, measurements, and sampling into points or a polyface. Every member binds
 * by an explicit DispId, and each property's getter and setter share that number. Points, arrays
 * and results of loose shape travel as VARIANTs through object with MarshalAs Struct. Strings
 * travel as BSTRs, and related drawing objects such as vdFigure, vdPrimary, vdLayer and vdmatrix
 * travel as interface pointers. Members that declare only a get accessor are read-only to clients.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// No member here uses DispId 0 and there is no DefaultMember, so late-bound clients get no
    /// default value member from this interface.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [ComVisible(true)]
    [Guid("FCD04AE9-4415-414D-B273-9343CFECFD6A")]
    public interface vdProxyFigure
    {
        /// <summary>
        /// WrapperObject (6010) and the hidden objectptr (5000) use the same DispIds as the
        /// matching members of vdPrint.
        /// </summary>
        [DispId(6010)]
        object WrapperObject
        {
            [DispId(6010)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(5000)]
        int objectptr
        {
            [DispId(5000)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }
        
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
        
        /// <summary>
        /// Type and ID declare only getters, so clients can read them but not assign them.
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
        
        /// <summary>
        /// Handle is exposed as a read-write BSTR string, not as a numeric value.
        /// </summary>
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
        /// Copy is typed to return a vdPrimary interface, not a vdProxyFigure.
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
        /// PenColor has no setter, so a different vdColor object cannot be assigned through this
        /// interface.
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

        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();

        /// <summary>
        /// Both points are VARIANTs, so their element layout is not fixed by this signature.
        /// </summary>
        [DispId(16)]
        void Move([In] [MarshalAs(UnmanagedType.Struct)] object FromPoint, [In] [MarshalAs(UnmanagedType.Struct)] object ToPoint);

        [DispId(17)]
        void Rotate([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);

        [DispId(18)]
        void Scale([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

        /// <summary>
        /// The other figure goes in as a vdFigure interface pointer, together with an enum option,
        /// and the result comes back as a VARIANT.
        /// </summary>
        [DispId(19)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IntersectWith([In] [MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);

        /// <summary>
        /// thisEntity and newEntity are ref interface pointers marshalled both ways. The caller
        /// supplies variables that the call may replace, and reads the bool result separately.
        /// </summary>
        [DispId(4031)]
        bool Break([In] [MarshalAs(UnmanagedType.Struct)] object p1, [In] [MarshalAs(UnmanagedType.Struct)] object p2, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

        /// <summary>
        /// ScaleEntity has the same parameters as Scale but its own DispId 120, so the two are
        /// separate members for COM clients.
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
        /// Grips is read-only and is returned as one VARIANT.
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
        /// dz defaults to 0, so a C# caller that omits it passes a zero z offset. Indexes is a
        /// VARIANT, so its layout is not fixed here.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In] [MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0);

        [DispId(55)]
        double Thickness
        {
            [DispId(55)]
            get;
            [DispId(55)]
            [param: In]
            set;
        }

        /// <summary>
        /// Area and Length declare only getters, so clients read them as results and cannot set
        /// them.
        /// </summary>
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

        /// <summary>
        /// The layer is available both as the writable LayerName string and as this read-only
        /// vdLayer interface.
        /// </summary>
        [DispId(60)]
        vdLayer LayerEntity
        {
            [DispId(60)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// KeepEntity defaults to false, so a C# call with no argument passes false.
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
        /// ExtrusionVector can be read and written as a VARIANT, so the vector's layout is not
        /// fixed by this declaration.
        /// </summary>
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
        /// The matrix goes in as a vdmatrix interface pointer.
        /// </summary>
        [DispId(341)]
        void Transformby([In] [MarshalAs(UnmanagedType.Interface)] vdmatrix mat);
        
        /// <summary>
        /// CurveResolution is an int and PixelSize a double, and the sampled points come back as a
        /// single VARIANT.
        /// </summary>
        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);

        /// <summary>
        /// Returns a vdPolyface interface pointer, built from the requested segment count.
        /// </summary>
        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In] int numCurveSegmnets);
        
        /// <summary>
        /// ObjectType is a separate read-only string (DispId 6017), distinct from Type (DispId 7).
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

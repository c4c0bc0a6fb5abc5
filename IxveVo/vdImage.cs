/*
 * Declares the COM-visible contract for an image entity. It combines the members an image shares
 * with other drawing figures (identity, layer, pen, transforms, grips and geometry queries) with
 * hatch and fill settings and with image members such as the file name, display mode, scale and
 * clip boundary. No interface type is set, so the interop default of dual applies: callers reach
 * each member either by its DispId or by the vtable slot that follows declaration order. Points,
 * arrays and boxes travel as VARIANTs through object members marshaled as Struct, strings travel
 * as BSTRs, and related objects travel as interface pointers.
 */
using Microsoft.VisualBasic;
using System;
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// The Guid is the identity COM clients bind to, so existing clients keep working only while it
    /// and the member order and DispIds below stay unchanged.
    /// </summary>
    [TypeLibType(((short)(4160)))]
    [Guid("8949BAEC-6ECE-47F2-8448-602ED8BD5C45")]
    [ComVisible(true)]
    public interface vdImage
    {
        
       /// <summary>
       /// WrapperObject is returned as a raw IDispatch, so callers get late-bound access to it
       /// only; DispIds 6010, 5000 and 6017 recur on vdImageDef and vdImages, so the same
       /// late-bound call works on all three.
       /// </summary>
       [DispId(6010)]
         object WrapperObject { [return: MarshalAs(UnmanagedType.IDispatch)] [DispId(6010)] get; }

        [DispId(5000)]
        int objectptr { [TypeLibFunc(((short)(64)))] [DispId(5000)] get;}

        /// <summary>
        /// The getter and setter of Label share DispId 1, forming a COM property get and put pair;
        /// the In attribute on the setter marks the BSTR as passed into the object only.
        /// </summary>
        [DispId(1)]
        string Label { [return: MarshalAs(UnmanagedType.BStr)] [DispId(1)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(1)] set;}

        [DispId(7)]
        string Type { [return: MarshalAs(UnmanagedType.BStr)] [DispId(7)] get;}

        [DispId(8)]
        int ID { [DispId(8)] get;}

        [DispId(54)]
        string Handle { [return: MarshalAs(UnmanagedType.BStr)] [DispId(54)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(54)] set;}

        
        [DispId(12)]
        void Update();

        
        [DispId(13)]
        void Erase();

        
        /// <summary>
        /// Copy is declared to return vdPrimary rather than vdImage, so a caller needs a cast or
        /// QueryInterface to reach image members on the copy.
        /// </summary>
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]
       vdPrimary Copy();

        [DispId(100)]
        vdXProperties XProperties { [return: MarshalAs(UnmanagedType.Interface)] [DispId(100)] get;}

        [DispId(4096)]
        bool Deleted { [DispId(4096)] get; [param: In()] [DispId(4096)] set;}

        [DispId(2)]
        string LayerName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(2)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(2)] set;}

        [DispId(3)]
        VdConstHighLight HighLight { [DispId(3)] get; [param: In()] [DispId(3)] set;}

        [DispId(4)]
        vdColor PenColor { [return: MarshalAs(UnmanagedType.Interface)] [DispId(4)] get;}

        [DispId(5)]
        VdConstPen PenStyle { [DispId(5)] get; [param: In()] [DispId(5)] set;}

        [DispId(6)]
        double PenWidth { [DispId(6)] get; [param: In()] [DispId(6)] set;}

        [DispId(9)]
        bool VisibleOnScreen { [DispId(9)] get;}

        [DispId(10)]
        bool Visible { [DispId(10)] get;}

        
        [DispId(11)]
        void Invalidate();

        
        /// <summary>
        /// GetBoundingBox returns a single VARIANT, so this declaration does not fix the shape or
        /// element type of the box.
        /// </summary>
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();

        
        /// <summary>
        /// Move takes two VARIANT points, and the displacement is given by the pair rather than by
        /// one vector.
        /// </summary>
        [DispId(16)]
        void Move([In(), MarshalAs(UnmanagedType.Struct)] object FromPoint, [In(), MarshalAs(UnmanagedType.Struct)] object ToPoint);

        
        [DispId(17)]
        void Rotate([In(), MarshalAs(UnmanagedType.Struct)] object BasePoint, [In()] double RotAngle);

        
        [DispId(18)]
        void Scale([In(), MarshalAs(UnmanagedType.Struct)] object BasePoint, [In()] double ScaleFactor);

        
        [DispId(19)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IntersectWith([In(), MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In()] VdConstInters intersectOption);

        
        /// <summary>
        /// Break passes thisEntity and newEntity by reference in both directions, so the call can
        /// replace the caller's references as well as read them.
        /// </summary>
        [DispId(4031)]
        bool Break([In(), MarshalAs(UnmanagedType.Struct)] object p1, [In(), MarshalAs(UnmanagedType.Struct)] object p2, [In(), Out(), MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In(), Out(), MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

        
        [DispId(120)]
        void ScaleEntity([In(), MarshalAs(UnmanagedType.Struct)] object BasePoint, [In()] double ScaleFactor);

        [DispId(50)]
        bool ShowGrips { [DispId(50)] get; [param: In()] [DispId(50)] set;}

        [DispId(51)]
        object Grips { [return: MarshalAs(UnmanagedType.Struct)] [DispId(51)] get;}

        
        [DispId(52)]
        void DrawGrips();

        
        /// <summary>
        /// Because dz defaults to 0, a planar grip move may pass only Indexes, dx and dy; Indexes
        /// is a VARIANT, so it can carry several grip indexes at once.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In(), MarshalAs(UnmanagedType.Struct)] object Indexes, [In()] double dx, [In()] double dy, [In()] double dz = 0);

        [DispId(55)]
        double Thickness { [DispId(55)] get; [param: In()] [DispId(55)] set;}

        [DispId(56)]
        double Area { [DispId(56)] get;}

        [DispId(57)]
        double Length { [DispId(57)] get;}

        [DispId(58)]
        string URL { [return: MarshalAs(UnmanagedType.BStr)] [DispId(58)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(58)] set;}

        [DispId(59)]
        string ToolTip { [return: MarshalAs(UnmanagedType.BStr)] [DispId(59)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(59)] set;}

        [DispId(60)]
        vdLayer LayerEntity { [return: MarshalAs(UnmanagedType.Interface)] [DispId(60)] get;}

        
        /// <summary>
        /// If a caller omits KeepEntity, it is sent as false.
        /// </summary>
        [DispId(4030)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Explode([In()] bool KeepEntity = false);

        [DispId(1000)]
        double LineTypeScale { [DispId(1000)] get; [param: In()] [DispId(1000)] set;}

        [DispId(1001)]
        VdConstLineWeight LineWeight { [DispId(1001)] get; [param: In()] [DispId(1001)] set;}

        /// <summary>
        /// ExtrusionVector is read and written as a VARIANT, like the other point-valued members.
        /// </summary>
        [DispId(340)]
        object ExtrusionVector { [return: MarshalAs(UnmanagedType.Struct)] [DispId(340)] get; [param: In()] [param: MarshalAs(UnmanagedType.Struct)] [DispId(340)] set;}

        
        /// <summary>
        /// Transformby takes a vdmatrix interface, whereas Move, Rotate and Scale take loose
        /// VARIANT points and numbers.
        /// </summary>
        [DispId(341)]
        void Transformby([In(), MarshalAs(UnmanagedType.Interface)] vdmatrix mat);

        
        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In()] int CurveResolution, [In()] double PixelSize);

        
        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In()] int numCurveSegmnets);

        /// <summary>
        /// InsertionPoint is a VARIANT property whose get and set share DispId 20.
        /// </summary>
        [DispId(20)]
        object InsertionPoint { [DispId(20)] [return: MarshalAs(UnmanagedType.Struct)] get; [param: In()] [param: MarshalAs(UnmanagedType.Struct)] [DispId(20)] set;}

        
        /// <summary>
        /// FillBkColor and FillColor have no setter, so a new vdColor cannot be assigned here;
        /// callers only receive the existing color object.
        /// </summary>
        [DispId(5047)]
        vdColor FillBkColor { [return: MarshalAs(UnmanagedType.Interface)] [DispId(5047)] get;}

        [DispId(5048)]
        vdColor FillColor { [return: MarshalAs(UnmanagedType.Interface)] [DispId(5048)] get;}

        [DispId(5045)]
        VdConstFill FillMode { [DispId(5045)] get; [param: In()] [DispId(5045)] set;}

        [DispId(5046)]
        string hatchBlock { [return: MarshalAs(UnmanagedType.BStr)] [DispId(5046)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(5046)] set; }

        [DispId(25)]
        double hatchScale { [DispId(25)] get; [param: In()] [DispId(25)] set;}

        [DispId(26)]
        double Width { [DispId(26)] get; [param: In()] [DispId(26)] set;}

        [DispId(27)]
        double Height { [DispId(27)] get; [param: In()] [DispId(27)] set;}

        [DispId(300)]
        double Rotation { [DispId(300)] get; [param: In()] [DispId(300)] set;}

        [DispId(1002)]
        double hatchAngle { [DispId(1002)] get; [param: In()] [DispId(1002)] set;}

        
        /// <summary>
        /// SetHatchPattern and GetHatchPattern move the pattern as a vdHatchPattern interface,
        /// apart from the hatchBlock, hatchScale and hatchAngle properties.
        /// </summary>
        [DispId(5074)]
        void SetHatchPattern([In(), MarshalAs(UnmanagedType.Interface)] vdHatchPattern pattern);

        
        [DispId(5075)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdHatchPattern GetHatchPattern();

        [DispId(5109)]
        bool ShowBoundary { [DispId(5109)] get; [param: In()] [DispId(5109)] set; }

        [DispId(5112)]
        bool DrawPatternMethod2 { [DispId(5112)] get; [param: In()] [DispId(5112)] set; }

        /// <summary>
        /// SolidFillTransparency is a plain int, and this declaration enforces no range on it.
        /// </summary>
        [DispId(5114)]
        int SolidFillTransparency { [DispId(5114)] get; [param: In()] [DispId(5114)] set; }

        [DispId(28)]
        string ImageFileName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(28)] get; [param: In()] [param: MarshalAs(UnmanagedType.BStr)] [DispId(28)] set;}
        

        [DispId(29)]
        VdConstImg Display { [DispId(29)] get; [param: In()] [DispId(29)] set; }

        [DispId(30)]
        double ImageScale { [DispId(30)] get; [param: In()] [DispId(30)] set; }

        [DispId(5061)]
        object ClipBoundary { [return: MarshalAs(UnmanagedType.Struct)] [DispId(5061)] get; [param: In()] [param: MarshalAs(UnmanagedType.Struct)] [DispId(5061)] set;}

        /// <summary>
        /// ObjectType is read-only and returned as a BSTR.
        /// </summary>
        [DispId(6017)]
        string ObjectType { [return: MarshalAs(UnmanagedType.BStr)] [DispId(6017)] get;}
    }
}

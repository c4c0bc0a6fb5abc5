/*
 * Declares a COM-visible dual interface with no state or logic of its own. Each member only fixes
 * a name, a dispatch ID and how its arguments and results cross the COM boundary, so late-bound
 * callers bind by DispId and early-bound callers bind by vtable slot.
 */
using System;
using System.Runtime.InteropServices;
namespace IxveVo {
    [ComVisible(true)]
    [Guid("EFE33AE1-7161-4244-8779-0CF2E8A83C15")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface vd3DFace {

        /// <summary>
        /// The getter hands back an IDispatch pointer, so callers receive an object they can drive
        /// by dispatch rather than a typed interface.
        /// </summary>
        [DispId(6010)]
        object WrapperObject { [DispId(6010)][return: MarshalAs(UnmanagedType.IDispatch)] get; }

        /// <summary>
        /// FHidden only hides this getter from type-library browsers; a caller that knows DispId
        /// 5000 can still read it.
        /// </summary>
        [DispId(5000)]
        int objectptr {[TypeLibFunc(TypeLibFuncFlags.FHidden)][DispId(5000)] get; }
        /// <summary>
        /// Each accessor repeats its property's DispId so that get and put calls reach the same
        /// dispatch member.
        /// </summary>
        [DispId(1)]
        string Label {[DispId(1)][return: MarshalAs(UnmanagedType.BStr)] get; [DispId(1)]set; }
        [DispId(7)]
        string Type {[DispId(7)][return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(8)]
        int ID { [DispId(8)]get; }
        [DispId(54)]
        string Handle {[DispId(54)][return: MarshalAs(UnmanagedType.BStr)] get;[DispId(54)] set; }
        [DispId(12)]
        void Update();
        [DispId(13)]
        void Erase();
        /// <summary>
        /// Copy is typed as vdPrimary, not vd3DFace, so a caller who needs face-specific members
        /// must query the result for this interface.
        /// </summary>
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]vdPrimary Copy();
        [DispId(100)]
        vdXProperties XProperties { [DispId(100)][return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(4096)]
        bool Deleted {[DispId(4096)]get;[DispId(4096)]set; }
        [DispId(2)]
        string LayerName {[DispId(2)][return: MarshalAs(UnmanagedType.BStr)] get; [DispId(2)]set; }
        [DispId(3)]
        VdConstHighLight HighLight {[DispId(3)]get; [DispId(3)]set; }
        [DispId(4)]
        vdColor PenColor {[DispId(4)][return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(5)]
        VdConstPen PenStyle { [DispId(5)]get;[DispId(5)]set; }
        [DispId(6)]
        double PenWidth {[DispId(6)]get;[DispId(6)]set; }
        [DispId(9)]
        bool VisibleOnScreen { [DispId(9)]get; }

        [DispId(10)]
        bool Visible { [DispId(10)]get; }
        [DispId(11)]
        void Invalidate();




        /// <summary>
        /// Object parameters and results marked UnmanagedType.Struct are marshalled as VARIANTs.
        /// The interface does not say what a VARIANT holds, so caller and implementer must agree on
        /// its contents.
        /// </summary>
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)] object GetBoundingBox();
        [DispId(16)]
         void Move([In][MarshalAs(UnmanagedType.Struct)] object FromPoint,[In][MarshalAs(UnmanagedType.Struct)] object ToPoint);
        [DispId(17)]
         void Rotate([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In]double RotAngle);
        [DispId(18)]
         void Scale([In][MarshalAs(UnmanagedType.Struct)] object BasePoint,[In] double ScaleFactor);




        [DispId(19)]
        [return: MarshalAs(UnmanagedType.Struct)] object IntersectWith([In][MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);
        
        /// <summary>
        /// Both entity arguments are passed by reference in and out, so the callee may replace
        /// either reference the caller supplied.
        /// </summary>
        [DispId(4031)]
        bool Break([In][MarshalAs(UnmanagedType.Struct)] object p1, [In][MarshalAs(UnmanagedType.Struct)] object p2,[In][Out][MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In][Out][MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

        [DispId(120)]
        void ScaleEntity([In][MarshalAs(UnmanagedType.Struct)] object BasePoint,  [In] double ScaleFactor);


        [DispId(50)]
        bool ShowGrips {[DispId(50)]get; [DispId(50)]set; }
        [DispId(51)]
        object Grips {[DispId(51)][return: MarshalAs(UnmanagedType.Struct)] get; }

        [DispId(52)]
        void DrawGrips();
        /// <summary>
        /// When a C# caller omits dz, the call passes 0 for the third offset.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In][MarshalAs(UnmanagedType.Struct)] object Indexes, [In]double dx,[In] double dy,[In] double dz = 0);


        [DispId(55)]
        double Thickness { [DispId(55)]get; [DispId(55)]set; }
        [DispId(56)]
        double Area { [DispId(56)]get; }
        [DispId(57)]
        double Length { [DispId(57)]get; }
        [DispId(58)]
        string URL {[DispId(58)][return: MarshalAs(UnmanagedType.BStr)] get; [DispId(58)]set; }
        [DispId(59)]
        string ToolTip {[DispId(59)][return: MarshalAs(UnmanagedType.BStr)] get; [DispId(59)]set; }
        [DispId(60)]
        vdLayer LayerEntity {[DispId(60)][return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// When a C# caller omits KeepEntity, the call passes false.
        /// </summary>
        [DispId(4030)]
        [return: MarshalAs(UnmanagedType.Struct)] object Explode([In]bool KeepEntity = false);



        [DispId(1000)]
        double LineTypeScale {[DispId(1000)]get; [DispId(1000)]set; }
        [DispId(1001)]
        VdConstLineWeight LineWeight {[DispId(1001)]get; [DispId(1001)]set; }
        [DispId(340)]
        object ExtrusionVector {[DispId(340)][return: MarshalAs(UnmanagedType.Struct)] get;[DispId(340)]set; }
        [DispId(341)]
         void Transformby([In][MarshalAs(UnmanagedType.Interface)] vdmatrix mat);





        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)] object GetSamplePoints([In]int CurveResolution,[In] double PixelSize);


        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]vdPolyface GetPolyFace([In]int numCurveSegmnets);


        /// <summary>
        /// Index and State are plain ints, and the interface places no range on them.
        /// </summary>
        [DispId(300)]
        void SetInvisibleEdge([In]int Index,[In]int State);
        /// <summary>
        /// VertexList is read and written as a single VARIANT, so the whole list is exchanged at
        /// once rather than element by element.
        /// </summary>
        [DispId(301)]
        object VertexList {[DispId(301)][return: MarshalAs(UnmanagedType.Struct)] get;[DispId(301)]set; }
        [DispId(302)]
        int EdgeVisibility {[DispId(302)]get;[DispId(302)]set; }


        [DispId(6017)]
        string ObjectType {[DispId(6017)][return: MarshalAs(UnmanagedType.BStr)] get; }

    }
}

/*
 * Declares a COM-visible interface through which .NET code reaches an ellipse entity implemented
 * by a COM component; nothing here holds state or logic of its own. Each property and method is
 * dispatched by its DispId, and a property's getter and setter share one id. Strings cross as
 * BSTRs. Points, boxes and arrays cross as VARIANTs, typed object and marked MarshalAs Struct.
 * Related entities such as colors, layers, hatch patterns and other figures cross as interface
 * pointers.
 */
namespace IxveVo
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Guid and the DispIds must match the component's type library, because COM binds this
    /// interface by Guid and its members by id, not by name.
    /// </summary>
    [ComVisible(true), TypeLibType(0x1040), Guid("476CB626-383D-4089-99A8-6AEB817E9855")]
    public interface vdEllipse
    {
        [DispId(6010)]
        object WrapperObject { [return: MarshalAs(UnmanagedType.IDispatch)] [DispId(6010)] get; }
        [DispId(0x1388)]
        int objectptr { [TypeLibFunc((short) 0x40)] [DispId(0x1388)] get; }
        [DispId(1)]
        string Label { [return: MarshalAs(UnmanagedType.BStr)] [DispId(1)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(1)] set; }
        [DispId(7)]
        string Type { [DispId(7)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(8)]
        int ID { [DispId(8)] get; }
        [DispId(0x36)]
        string Handle { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x36)] get; [DispId(0x36)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(12)]
        void Update();
        [DispId(13)]
        void Erase();
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPrimary Copy();
        [DispId(100)]
        vdXProperties XProperties { [return: MarshalAs(UnmanagedType.Interface)] [DispId(100)] get; }
        [DispId(0x1000)]
        bool Deleted { [DispId(0x1000)] get; [DispId(0x1000)] [param: In] set; }
        [DispId(2)]
        string LayerName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(2)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(2)] set; }
        [DispId(3)]
        VdConstHighLight HighLight { [DispId(3)] get; [DispId(3)] [param: In] set; }
        [DispId(4)]
        vdColor PenColor { [return: MarshalAs(UnmanagedType.Interface)] [DispId(4)] get; }
        [DispId(5)]
        VdConstPen PenStyle { [DispId(5)] get; [DispId(5)] [param: In] set; }
        [DispId(6)]
        double PenWidth { [DispId(6)] get; [DispId(6)] [param: In] set; }
        [DispId(9)]
        bool VisibleOnScreen { [DispId(9)] get; }
        [DispId(10)]
        bool Visible { [DispId(10)] get; }
        [DispId(11)]
        void Invalidate();
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();
        /// <summary>
        /// Both points are untyped VARIANTs, so the compiler accepts any object here. A value the
        /// component cannot read as a point only fails at call time.
        /// </summary>
        [DispId(0x10)]
        void Move([In, MarshalAs(UnmanagedType.Struct)] object FromPoint, [In, MarshalAs(UnmanagedType.Struct)] object ToPoint);
        [DispId(0x11)]
        void Rotate([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);
        [DispId(0x12)]
        void Scale([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);
        [DispId(0x13)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IntersectWith([In, MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);
        /// <summary>
        /// thisEntity and newEntity are In and Out by reference, so after the call either variable
        /// may refer to a different figure than the one passed in. The bool carries the component's
        /// result.
        /// </summary>
        [DispId(0xfcf)]
        bool Break([In, MarshalAs(UnmanagedType.Struct)] object p1, [In, MarshalAs(UnmanagedType.Struct)] object p2, [In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);
        [DispId(120)]
        void ScaleEntity([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);
        [DispId(50)]
        bool ShowGrips { [DispId(50)] get; [DispId(50)] [param: In] set; }
        [DispId(0x33)]
        object Grips { [DispId(0x33)] [return: MarshalAs(UnmanagedType.Struct)] get; }
        [DispId(0x34)]
        void DrawGrips();
        /// <summary>
        /// dz is optional with a default of 0.0. A C# call such as MoveGripPointsAt(idx, 2.0, 3.0)
        /// therefore passes dz as 0.0, so only x and y change.
        /// </summary>
        [DispId(0x35)]
        void MoveGripPointsAt([In, MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In, Optional, DefaultParameterValue(0.0)] double dz);
        [DispId(0x37)]
        double Thickness { [DispId(0x37)] get; [DispId(0x37)] [param: In] set; }
        [DispId(0x38)]
        double Area { [DispId(0x38)] get; }
        [DispId(0x39)]
        double Length { [DispId(0x39)] get; }
        [DispId(0x3a)]
        string URL { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x3a)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x3a)] set; }
        [DispId(0x3b)]
        string ToolTip { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x3b)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x3b)] set; }
        [DispId(60)]
        vdLayer LayerEntity { [DispId(60)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0xfce)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Explode([In, Optional, DefaultParameterValue(false)] bool KeepEntity);
        [DispId(0x3e8)]
        double LineTypeScale { [DispId(0x3e8)] get; [DispId(0x3e8)] [param: In] set; }
        [DispId(0x3e9)]
        VdConstLineWeight LineWeight { [DispId(0x3e9)] get; [DispId(0x3e9)] [param: In] set; }
        /// <summary>
        /// ExtrusionVector is read and written as a VARIANT, so the same untyped-point rule as Move
        /// applies on set.
        /// </summary>
        [DispId(340)]
        object ExtrusionVector { [DispId(340)] [return: MarshalAs(UnmanagedType.Struct)] get; [DispId(340)] [param: In, MarshalAs(UnmanagedType.Struct)] set; }
        [DispId(0x155)]
        void Transformby([In, MarshalAs(UnmanagedType.Interface)] vdmatrix mat);
        /// <summary>
        /// Both arguments go straight to the component, which decides how they shape the returned
        /// point set.
        /// </summary>
        [DispId(0x138f)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);
        [DispId(0x13f1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In] int numCurveSegmnets);
        [DispId(0x14)]
        object CenterPoint { [DispId(0x14)] [return: MarshalAs(UnmanagedType.Struct)] get; [DispId(0x14)] [param: In, MarshalAs(UnmanagedType.Struct)] set; }
        /// <summary>
        /// FillBkColor and FillColor have no setters, so a fill color is changed through the
        /// returned vdColor object rather than by assigning a new one. PenColor works the same way.
        /// </summary>
        [DispId(0x13b7)]
        vdColor FillBkColor { [return: MarshalAs(UnmanagedType.Interface)] [DispId(0x13b7)] get; }
        [DispId(0x13b8)]
        vdColor FillColor { [return: MarshalAs(UnmanagedType.Interface)] [DispId(0x13b8)] get; }
        [DispId(0x13b5)]
        VdConstFill FillMode { [DispId(0x13b5)] get; [DispId(0x13b5)] [param: In] set; }
        [DispId(0x19)]
        double EndAngle { [DispId(0x19)] get; [DispId(0x19)] [param: In] set; }
        [DispId(0x1a)]
        double StartAngle { [DispId(0x1a)] get; [DispId(0x1a)] [param: In] set; }
        [DispId(0x13b6)]
        string hatchBlock { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x13b6)] get; [DispId(0x13b6)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x1c)]
        double hatchScale { [DispId(0x1c)] get; [DispId(0x1c)] [param: In] set; }
        [DispId(0x1d)]
        double MajorLength { [DispId(0x1d)] get; [DispId(0x1d)] [param: In] set; }
        [DispId(30)]
        double MinorLength { [DispId(30)] get; [DispId(30)] [param: In] set; }
        [DispId(0x1f)]
        double MajorAngle { [DispId(0x1f)] get; [DispId(0x1f)] [param: In] set; }
        [DispId(0x3ea)]
        double hatchAngle { [DispId(0x3ea)] get; [DispId(0x3ea)] [param: In] set; }
        /// <summary>
        /// SetHatchPattern and GetHatchPattern form a pair that passes whole vdHatchPattern
        /// objects. hatchBlock, hatchScale and hatchAngle are separate scalar properties.
        /// </summary>
        [DispId(0x13d2)]
        void SetHatchPattern([In, MarshalAs(UnmanagedType.Interface)] vdHatchPattern pattern);
        [DispId(0x13d3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdHatchPattern GetHatchPattern();
        [DispId(0x13f5)]
        bool ShowBoundary { [DispId(0x13f5)] get; [DispId(0x13f5)] [param: In] set; }
        [DispId(0x13f8)]
        bool DrawPatternMethod2 { [DispId(0x13f8)] get; [DispId(0x13f8)] [param: In] set; }
        [DispId(0x13fa)]
        int SolidFillTransparency { [DispId(0x13fa)] get; [DispId(0x13fa)] [param: In] set; }
        /// <summary>
        /// ObjectType has its own DispId, distinct from Type, even though both are read-only BSTR
        /// strings.
        /// </summary>
        [DispId(0x1781)]
        string ObjectType { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x1781)] get; }
    }
}

/*
 * Declares the COM contract for a figure with width, height, rotation, an insertion point, and
 * fill and hatch settings, alongside general figure operations such as move, rotate, scale, break,
 * explode and grip editing. Every member carries a fixed DispId, so late-bound callers reach it by
 * number through IDispatch, and early-bound callers reach it through the vtable. Strings cross as
 * BSTRs and interface results as COM interface pointers. Points, point lists and other loosely
 * typed values travel as object parameters marshalled as VARIANTs, so their layout is set by the
 * implementing side.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// The Guid is the interface identity COM clients bind to, and FDual with FDispatchable exposes
    /// members both by vtable slot and by DispId; changing the Guid, a DispId or member order would
    /// break clients built against this contract.
    /// </summary>
    [Guid("73DF8259-49C0-4FFF-8CCD-49263D7359AA"),
    ComVisible(true),
    TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface vdRect
    {
        /// <summary>
        /// The getter repeats the property's DispId, so the property shows as one dispatch member;
        /// IDispatch marshalling hands the caller a late-bound pointer rather than a typed
        /// interface.
        /// </summary>
        [DispId(6010)]
        object WrapperObject
        {
            [DispId(6010)] [return: MarshalAs(UnmanagedType.IDispatch)] get;
        }
        /// <summary>
        /// FNonBrowsable keeps this getter out of type-library browsers while it stays callable by
        /// DispId 5000.
        /// </summary>
        [DispId(5000)]
        int objectptr { [DispId(5000), TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)] get; }
        /// <summary>
        /// Getter and setter share DispId 1, so COM sees one member with propget and propput forms;
        /// the same pattern holds for every read-write property here.
        /// </summary>
        [DispId(1)]
        string Label
        {
            [DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [DispId(1)] set;
        }
        [DispId(7)]
        string Type { [DispId(7)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(8)]
        int ID { [DispId(8)] get; }
        [DispId(54)]
        string Handle
        {
            [DispId(54)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [DispId(54)] set;
        }
        [DispId(12)]
        void Update();
        [DispId(13)]
        void Erase();
        /// <summary>
        /// The result is typed as vdPrimary, not vdRect, so a caller needing rectangle members must
        /// cast or QueryInterface the copy.
        /// </summary>
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPrimary Copy();
        [DispId(100)]
        vdXProperties XProperties
        {
            [DispId(100)] [return: MarshalAs(UnmanagedType.Interface)] get;
        }
        /// <summary>
        /// DispId 0x1000 is 4096 in decimal; hex and decimal DispIds in this interface are only
        /// notation and carry no other meaning.
        /// </summary>
        [DispId(0x1000)]
        bool Deleted
        {
            [DispId(0x1000)] get;
            [DispId(0x1000)] set;
        }
        [DispId(2)]
        string LayerName
        {
            [DispId(2)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [DispId(2)] set;
        }
        [DispId(3)]
        VdConstHighLight HighLight
        {
            [DispId(3)] get;
            [DispId(3)] set;
        }
        [DispId(4)]
        vdColor PenColor
        {
            [DispId(4)] [return: MarshalAs(UnmanagedType.Interface)] get;
        }
        [DispId(5)]
        VdConstPen PenStyle
        {
            [DispId(5)] get;
            [DispId(5)] set;
        }
        [DispId(6)]
        double PenWidth
        {
            [DispId(6)] get;
            [DispId(6)] set;
        }
        [DispId(9)]
        bool VisibleOnScreen
        {
            [DispId(9)] get;
        }
        [DispId(10)]
        bool Visible
        {
            [DispId(10)] get;
        }
        [DispId(11)]
        void Invalidate();
        /// <summary>
        /// The box comes back as a VARIANT, so the caller must unpack whatever array or point
        /// structure the implementation places in it.
        /// </summary>
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();
        /// <summary>
        /// Both points cross as VARIANTs and are marked In only, so changes the callee makes to
        /// them are not copied back.
        /// </summary>
        [DispId(16)]
        void Move([In, MarshalAs(UnmanagedType.Struct)] object FromPoint, [In, MarshalAs(UnmanagedType.Struct)] object ToPoint);
        [DispId(17)]
        void Rotate([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);
        [DispId(18)]
        void Scale([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);
        [DispId(19)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object IntersectWith([In, MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);
        /// <summary>
        /// The two vdFigure parameters are ref with In and Out, so the caller's references are
        /// passed in and may be replaced on return; the bool result is the only other output.
        /// </summary>
        [DispId(4031)]
        bool Break([In, MarshalAs(UnmanagedType.Struct)] object p1, [In, MarshalAs(UnmanagedType.Struct)] object p2, [In, MarshalAs(UnmanagedType.Interface), Out] ref vdFigure thisEntity, [In, MarshalAs(UnmanagedType.Interface), Out] ref vdFigure newEntity);
        [DispId(120)]
        void ScaleEntity([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);
        [DispId(50)]
        bool ShowGrips
        {
            [DispId(50)] get;
            [DispId(50)] set;
        }
        [DispId(51)]
        object Grips
        {
            [DispId(51)] [return: MarshalAs(UnmanagedType.Struct)] get;
        }
        [DispId(52)]
        void DrawGrips();
        /// <summary>
        /// dz defaults to 0.0, so a call with three arguments moves grips in x and y only; Indexes
        /// is a VARIANT whose element layout the implementation decides.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In, MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0.0);
        [DispId(55)]
        double Thickness
        {
            [DispId(55)] get;
            [DispId(55)] set;
        }
        [DispId(56)]
        double Area { [DispId(56)] get; }
        [DispId(57)]
        double Length { [DispId(57)] get; }
        [DispId(58)]
        string URL
        {
            [DispId(58)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [DispId(58)] set;
        }
        [DispId(59)]
        string ToolTip
        {
            [DispId(59)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [DispId(59)] set;
        }
        [DispId(60)]
        vdLayer LayerEntity
        {
            [DispId(60)] [return: MarshalAs(UnmanagedType.Interface)] get;
        }
        /// <summary>
        /// KeepEntity defaults to false when omitted; the exploded result is returned as a VARIANT.
        /// </summary>
        [DispId(4030)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Explode([In] bool KeepEntity = false);
        [DispId(1000)]
        double LineTypeScale
        {
            [DispId(1000)] get;
            [DispId(1000)] set;
        }
        [DispId(1001)]
        VdConstLineWeight LineWeight
        {
            [DispId(1001)] get;
            [DispId(1001)] set;
        }
        [DispId(340)]
        object ExtrusionVector
        {
            [DispId(340)] [return: MarshalAs(UnmanagedType.Struct)] get;
            [DispId(340)] set;
        }
        [DispId(341)]
        void Transformby([In, MarshalAs(UnmanagedType.Interface)] vdmatrix mat);
        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);
        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In] int numCurveSegmnets);
        /// <summary>
        /// The insertion point is read and written as a VARIANT, like the other point values in
        /// this interface.
        /// </summary>
        [DispId(20)]
        object InsertionPoint
        {
            [DispId(20)] [return: MarshalAs(UnmanagedType.Struct)] get;
            [DispId(20)] set;
        }
        /// <summary>
        /// Only getters are exposed for both fill colours, so callers change them through the
        /// returned vdColor objects rather than by assignment.
        /// </summary>
        [DispId(5047)]
        vdColor FillBkColor { [DispId(5047)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(5048)]
        vdColor FillColor { [DispId(5048)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(5045)]
        VdConstFill FillMode
        {
            [DispId(5045)] get;
            [DispId(5045)] set;
        }
        [DispId(5046)]
        string hatchBlock
        {
            [DispId(5046)] [return: MarshalAs(UnmanagedType.BStr)] get;
            [DispId(5046)] set;
        }
        [DispId(25)]
        double hatchScale
        {
            [DispId(25)] get;
            [DispId(25)] set;
        }
        [DispId(26)]
        double Width
        {
            [DispId(26)] get;
            [DispId(26)] set;
        }
        [DispId(27)]
        double Height
        {
            [DispId(27)] get;
            [DispId(27)] set;
        }
        [DispId(300)]
        double Rotation
        {
            [DispId(300)] get;
            [DispId(300)] set;
        }
        /// <summary>
        /// 0x3ea is 1002, one past LineWeight's 1001.
        /// </summary>
        [DispId(0x3ea)]
        double hatchAngle
        {
            [DispId(0x3ea)] get;
            [DispId(0x3ea)] set;
        }
        /// <summary>
        /// Paired with GetHatchPattern under the neighbouring DispId 5075; the pattern is passed as
        /// an interface pointer, not a VARIANT.
        /// </summary>
        [DispId(5074)]
        void SetHatchPattern([In, MarshalAs(UnmanagedType.Interface)] vdHatchPattern pattern);
        [DispId(5075)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdHatchPattern GetHatchPattern();
        [DispId(5109)]
        bool ShowBoundary
        {
            [DispId(5109)] get;
            [DispId(5109)] set;
        }
        [DispId(5112)]
        bool DrawPatternMethod2
        {
            [DispId(5112)] get;
            [DispId(5112)] set;
        }
        [DispId(5114)]
        int SolidFillTransparency
        {
            [DispId(5114)] get;
            [DispId(5114)] set;
        }
        /// <summary>
        /// Read-only BSTR, separate from Type under DispId 7.
        /// </summary>
        [DispId(6017)]
        string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)] get; }
    }
}

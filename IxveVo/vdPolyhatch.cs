/*
 * Declares a dual COM interface with no implementation, so clients can call each member through
 * the vtable or through IDispatch by the DispId shown on it. Points, vectors, arrays and index
 * lists cross the boundary as VARIANTs, other entities as interface pointers, and text as BSTRs.
 * Alongside the general entity members for geometry edits, grips, layer and pen settings, it adds
 * fill and hatch settings. It also exposes a collection of vdPolyline items, read through Count,
 * an indexer and a COM enumerator, and added to through AddPolyPath.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace IxveVo {
    /// <summary>
    /// ComVisible with FDual and FDispatchable exports this as a dual interface under the fixed
    /// Guid below. Early-bound clients reach members by vtable slot, and those slots follow
    /// declaration order, so reordering or inserting members changes the layout that compiled
    /// clients expect.
    /// </summary>
    [ComVisible(true)]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("A4B99397-216B-42B5-8F49-81F9FA4A011B")]
    public interface vdPolyhatch : IEnumerable
    {
        // Methods:

        [DispId(12)]
        void Update();
        [DispId(13)]
        void Erase();
        /// <summary>
        /// The declared return type is vdPrimary, not this interface, so a caller reaches the hatch
        /// members only by casting the result or querying it for vdPolyhatch.
        /// </summary>
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPrimary Copy();
        /// <summary>
        /// The result is an untyped VARIANT, and its layout is not fixed by this declaration.
        /// </summary>
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();
        /// <summary>
        /// Both points are plain object marshaled as VARIANT, so no compile-time type check
        /// applies. A value of the wrong shape is only seen by the implementation when the call
        /// runs.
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
        /// Both figure arguments are In, Out by ref, so the callee may replace either interface
        /// pointer. Callers read both back after the call, together with the returned bool.
        /// </summary>
        [DispId(4031)]
        bool Break([In, MarshalAs(UnmanagedType.Struct)] object p1, [In, MarshalAs(UnmanagedType.Struct)] object p2, [In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

        [DispId(120)]
        void ScaleEntity([In, MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

        [DispId(52)]
        void DrawGrips();
        /// <summary>
        /// The default on dz becomes an optional parameter in the type library. A call that passes
        /// only Indexes, dx and dy sends dz as 0.0.
        /// </summary>
        [DispId(53)]
        void MoveGripPointsAt([In, MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0.0);

        /// <summary>
        /// When KeepEntity is omitted, false is sent. The result comes back as a VARIANT.
        /// </summary>
        [DispId(4030)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Explode([In] bool KeepEntity = false);

        [DispId(341)]
        void Transformby([In, MarshalAs(UnmanagedType.Interface)] vdmatrix mat);
        [DispId(5007)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);
        [DispId(5105)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyface GetPolyFace([In] int numCurveSegmnets);

        /// <summary>
        /// CombineMode is a plain int rather than one of the VdConst enums, so any value passes
        /// marshaling. The returned vdPolyline is the same type that the indexer hands out.
        /// </summary>
        [DispId(302)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPolyline AddPolyPath([In] int CombineMode, [In, MarshalAs(UnmanagedType.Struct)] object VertexArray);
        [DispId(303)]
        void EraseAll();

        /// <summary>
        /// The hatch pattern is set and read through this method pair rather than through a
        /// property, and each direction passes an interface pointer.
        /// </summary>
        [DispId(5074)]
        void SetHatchPattern([In, MarshalAs(UnmanagedType.Interface)] vdHatchPattern pattern);
        [DispId(5075)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdHatchPattern GetHatchPattern();

        // Properties:

        [DispId(6010)]
        object WrapperObject
        { [DispId(6010)][return: MarshalAs(UnmanagedType.IDispatch)] get; }
        /// <summary>
        /// The id 5000 is shared by the property and its getter, as with every property here.
        /// </summary>
        [DispId(5000)]
        int objectptr
        {
            // FHidden keeps this getter out of type-library browsers, but late-bound clients can
            // still call it by DispId 5000.
            [DispId(5000), TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }
        /// <summary>
        /// The getter and setter share DispId 1. IDispatch tells them apart by the invoke flags
        /// (property get versus put), so each property needs only one id.
        /// </summary>
        [DispId(1)]
        string Label
        {
            [DispId(1)][return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1)]
            set;
        }
        [DispId(7)]
        string Type
        {
            [DispId(7)][return: MarshalAs(UnmanagedType.BStr)]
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
            [DispId(54)][return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(54)]
            set;
        }
        [DispId(100)]
        vdXProperties XProperties
        {
            [DispId(100)][return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// 0x1000 is just the DispId written in hex, 4096. Like every id here, it must stay unique
        /// within the interface.
        /// </summary>
        [DispId(0x1000)]
        bool Deleted
        {
            [DispId(0x1000)]
            get;
            [DispId(0x1000)]
            set;
        }
        [DispId(2)]
        string LayerName
        {
            [DispId(2)][return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(2)]
            set;
        }

        [DispId(3)]
        VdConstHighLight HighLight
        {
            [DispId(3)]
            get;
            [DispId(3)]
            set;
        }
        /// <summary>
        /// Only a getter is declared, so a client cannot assign a different color object through
        /// this interface. FillBkColor and FillColor below follow the same pattern.
        /// </summary>
        [DispId(4)]
        vdColor PenColor
        {
            [DispId(4)][return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        [DispId(5)]
        VdConstPen PenStyle
        {
            [DispId(5)]
            get;
            [DispId(5)]
            set;
        }
        [DispId(6)]
        double PenWidth
        {
            [DispId(6)]
            get;
            [DispId(6)]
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
        /// <summary>
        /// Invalidate is a method placed among the properties. Its position still fixes its vtable
        /// slot like any other member.
        /// </summary>
        [DispId(11)]
        void Invalidate();

        [DispId(50)]
        bool ShowGrips
        {
            [DispId(50)]
            get;
            [DispId(50)]
            set;
        }
        [DispId(51)]
        object Grips
        {
            [DispId(51)][return: MarshalAs(UnmanagedType.Struct)]
            get;
        }

        [DispId(55)]
        double Thickness
        {
            [DispId(55)]
            get;
            [DispId(55)]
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
            [DispId(58)][return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(58)]
            set;
        }
        [DispId(59)]
        string ToolTip
        {
            [DispId(59)][return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(59)]
            set;
        }
        [DispId(60)]
        vdLayer LayerEntity
        {
            [DispId(60)][return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        [DispId(1000)]
        double LineTypeScale
        {
            [DispId(1000)]
            get;
            [DispId(1000)]
            set;
        }
        [DispId(1001)]
        VdConstLineWeight LineWeight
        {
            [DispId(1001)]
            get;
            [DispId(1001)]
            set;
        }
        /// <summary>
        /// The param: target applies the VARIANT marshaling to the setter's value argument,
        /// matching the getter's return.
        /// </summary>
        [DispId(340)]
        object ExtrusionVector
        {
            [DispId(340)][return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(340)][param: MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(5047)]
        vdColor FillBkColor
        {
            [DispId(5047)][return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        [DispId(5048)]
        vdColor FillColor
        {
            [DispId(5048)][return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        [DispId(5045)]
        VdConstFill FillMode
        {
            [DispId(5045)]
            get;
            [DispId(5045)]
            set;
        }
        [DispId(5046)]
        string hatchBlock
        {
            [DispId(5046)][return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(5046)]
            set;
        }
        [DispId(25)]
        double hatchScale
        {
            [DispId(25)]
            get;
            [DispId(25)]
            set;
        }

        /// <summary>
        /// DispId -4 is DISPID_NEWENUM, which marks this member as the enumerator that late-bound
        /// For Each loops ask for. FRestricted and FHidden keep it out of browsable member lists.
        /// This declaration redeclares IEnumerable.GetEnumerator so that it carries that id.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        IEnumerator GetEnumerator();

        [DispId(300)]
        int Count
        {
            [DispId(300)]
            get;
        }
        /// <summary>
        /// DispId 0 is DISPID_VALUE, which makes this indexer the default member, so late-bound
        /// clients can write obj(i). Only a getter is declared, so items cannot be assigned by
        /// index.
        /// </summary>
        [DispId(0)]
        vdPolyline this[int Index]
        {
            [DispId(0)][return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// CombineList is read and written as a VARIANT in both directions, so the element type is
        /// not checked by this interface.
        /// </summary>
        [DispId(304)]
        object CombineList
        {
            [DispId(304)][return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(304)][param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        [DispId(1002)]
        double hatchAngle
        {
            [DispId(1002)]
            get;
            [DispId(1002)]
            set;
        }

        [DispId(5109)]
        bool ShowBoundary
        {
            [DispId(5109)]
            get;
            [DispId(5109)]
            set;
        }
        [DispId(5112)]
        bool DrawPatternMethod2
        {
            [DispId(5112)]
            get;
            [DispId(5112)]
            set;
        }
        [DispId(5114)]
        int SolidFillTransparency
        {
            [DispId(5114)]
            get;
            [DispId(5114)]
            set;
        }
        [DispId(6017)]
        string ObjectType
        {
            [DispId(6017)][return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }
}

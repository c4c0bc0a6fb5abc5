/*
 * Declares a COM-visible dual interface through which .NET code drives a layout object, either
 * early bound through vtable slots or late bound through IDispatch by DispId. The interface holds
 * no logic of its own: every member call crosses to the COM object that implements it. Strings are
 * marshaled as BSTR, loosely typed values as VARIANT, and related objects as COM interface
 * pointers. TransPoint, TransBoundary and Rp2World hand their data back through by-reference
 * VARIANT arguments rather than return values. Vtable slots follow declaration order, so members
 * must keep both their order and their DispIds.
 */
namespace IxveVo
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// COM callers ask for the interface by this Guid, so changing it stops existing clients from
    /// finding the interface. FDual with FDispatchable lets the same members be reached early bound
    /// or through IDispatch::Invoke.
    /// </summary>
    [Guid("0B6AB958-C7E0-4EA9-9737-24A8A53453A9")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComVisible(true)]
    public interface vdLayout
    {
        
        /// <summary>
        /// Returned as an IDispatch pointer, so callers get a late-bound object whose members are
        /// resolved at run time rather than a typed interface.
        /// </summary>
        [DispId(6010)]
        object WrapperObject
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(6010)]
            get;
        }
        
        /// <summary>
        /// FHidden keeps this read-only getter out of type library listings while it stays
        /// callable.
        /// </summary>
        [DispId(5000)]
        int objectptr
        {
            [DispId(5000)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }
        
        /// <summary>
        /// Label owns DispId 1 here while Name uses 0x11, and late-bound callers reach each by
        /// these numbers, so swapping them would silently send calls to the other property.
        /// </summary>
        [DispId(1)]
        string Label
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(1)]
            get;
            [DispId(1)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// Type, ID and ObjectType declare only getters, so COM clients cannot assign them through
        /// this interface.
        /// </summary>
        [DispId(7)]
        string Type
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(7)]
            get;
        }
        
        [DispId(8)]
        int ID
        {
            [DispId(8)]
            get;
        }
        
        [DispId(0x36)]
        string Handle
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x36)]
            get;
            [DispId(0x36)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispId(0x0C)]
        void Update();
        
        [DispId(0x0D)]
        void Erase();
        
        /// <summary>
        /// Copy hands back its result typed as vdPrimary, so a caller needs a cast or
        /// QueryInterface to use it as a layout.
        /// </summary>
        [DispId(0x0E)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPrimary Copy();
        
        [DispId(100)]
        vdXProperties XProperties
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(100)]
            get;
        }
        
        /// <summary>
        /// The default COM marshaling for bool is VARIANT_BOOL, so true crosses as -1 and false as
        /// 0.
        /// </summary>
        [DispId(0x1000)]
        bool Deleted
        {
            [DispId(0x1000)]
            get;
            [DispId(0x1000)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// The box comes back as a VARIANT whose contents the implementing object decides, so
        /// callers must inspect or cast what they receive.
        /// </summary>
        [DispId(0x0F)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetBoundingBox();
        
        [DispId(0x10)]
        vdEntities Entities
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0x10)]
            get;
        }
        
        [DispId(0x11)]
        string Name
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x11)]
            get;
            [DispId(0x11)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// ViewCenter, Limits, Axis3DRotations and TargetPoint all travel as VARIANTs in both
        /// directions, so the setter accepts whatever the caller boxes and any checking is left to
        /// the implementing object.
        /// </summary>
        [DispId(0x12)]
        object ViewCenter
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(0x12)]
            get;
            [DispId(0x12)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(0x13)]
        double ViewSize
        {
            [DispId(0x13)]
            get;
            [DispId(0x13)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// This is the only property here whose setter takes a COM interface pointer; the other
        /// interface-typed members, such as Entities, Printer and Render, are read-only.
        /// </summary>
        [DispId(0xFA0)]
        vdViewport ActiveViewPort
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xFA0)]
            get;
            [DispId(0xFA0)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        
        [DispId(0xFA1)]
        VdConstSpaceMode SpaceMode
        {
            [DispId(0xFA1)]
            get;
            [DispId(0xFA1)]
            [param: In()]
            set;
        }
        
        [DispId(0xFA2)]
        object Limits
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(0xFA2)]
            get;
            [DispId(0xFA2)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(0xFA3)]
        vdPrint Printer
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xFA3)]
            get;
        }
        
        [DispId(0xFA4)]
        object Axis3DRotations
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(0xFA4)]
            get;
            [DispId(0xFA4)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(0xFA5)]
        object TargetPoint
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(0xFA5)]
            get;
            [DispId(0xFA5)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(0xFA6)]
        VdConstDrawMode View3DMode
        {
            [DispId(0xFA6)]
            get;
            [DispId(0xFA6)]
            [param: In()]
            set;
        }
        
        [DispId(0xFA7)]
        VdConstShowEdge showEdge
        {
            [DispId(0xFA7)]
            get;
            [DispId(0xFA7)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Sections carries DispId 0xFAE yet sits before 0xFA8, because vtable slots follow
        /// declaration order and not DispId values. Moving it would shift every later early-bound
        /// member by one slot.
        /// </summary>
        [DispId(0xFAE)]
        vdSectionClips Sections
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xFAE)]
            get;
        }
        
        [DispId(0xFA8)]
        double LensAngle
        {
            [DispId(0xFA8)]
            get;
            [DispId(0xFA8)]
            [param: In()]
            set;
        }
        
        [DispId(0xFA9)]
        double FocalLength
        {
            [DispId(0xFA9)]
            get;
            [DispId(0xFA9)]
            [param: In()]
            set;
        }
        
        [DispId(0xFAA)]
        VdConstPerspectiveMod PerspectiveMod
        {
            [DispId(0xFAA)]
            get;
            [DispId(0xFAA)]
            [param: In()]
            set;
        }
        
        [DispId(0xFB4)]
        vdmatrix Matrix
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xFB4)]
            get;
        }
        
        /// <summary>
        /// point is both In and Out, so the caller's VARIANT is sent and then overwritten with
        /// whatever the object writes back. from and to are plain integers passed by value.
        /// </summary>
        [DispId(0xFFD)]
        void TransPoint(
                    [In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    [Out()]
                    ref object point, 
                    [In()]
                    int from, 
                    [In()]
                    int to);
        
        /// <summary>
        /// Unlike TransPoint, the entity goes in as an interface pointer by value, so the caller's
        /// variable cannot be replaced and any effect falls on the object it points to.
        /// </summary>
        [DispId(0xFFE)]
        void TransEntity(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    vdFigure entity, 
                    [In()]
                    int from, 
                    [In()]
                    int to);
        
        [DispId(0xFE9)]
        void TransBoundary(
                    [In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    [Out()]
                    ref object Boundary, 
                    [In()]
                    int from, 
                    [In()]
                    int to);
        
        /// <summary>
        /// Takes only the by-reference VARIANT, which is sent in and rewritten in place.
        /// </summary>
        [DispId(0xFE4)]
        void Rp2World(
                    [In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    [Out()]
                    ref object point);
        
        [DispId(0xFF5)]
        vdColor BkColorEx
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xFF5)]
            get;
        }
        
        [DispId(0x13E8)]
        double Elevation
        {
            [DispId(0x13E8)]
            get;
            [DispId(0x13E8)]
            [param: In()]
            set;
        }
        
        [DispId(0x1781)]
        string ObjectType
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x1781)]
            get;
        }
        
        [DispId(0x1789)]
        vdRender Render
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0x1789)]
            get;
        }
        
        /// <summary>
        /// EdgeColor is a plain int in both directions, unlike BkColorEx, which is a read-only
        /// vdColor interface.
        /// </summary>
        [DispId(0x179C)]
        int EdgeColor
        {
            [DispId(0x179C)]
            get;
            [DispId(0x179C)]
            [param: In()]
            set;
        }
    }
}

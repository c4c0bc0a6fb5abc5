/*
 * Declares a COM-visible dual interface for a light object, reachable early bound in declaration
 * order or late bound by DispId. Every member except the two shared leading getters can be both
 * read and written. Object-typed settings cross as VARIANTs, the spot values as doubles, and
 * EnableLight as a COM boolean.
 */
namespace IxveVo
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// This Guid differs from the layout interface's, so the two are separate COM contracts even
    /// though both reuse DispIds 6010 and 5000 for WrapperObject and objectptr.
    /// </summary>
    [Guid("3906E37C-AC65-408C-9FA9-A1F5BD2C3AA1")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComVisible(true)]
    public interface vdLight
    {
        
        [DispId(6010)]
        object WrapperObject
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(6010)]
            get;
        }
        
        [DispId(5000)]
        int objectptr
        {
            [DispId(5000)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }
        
        /// <summary>
        /// Here Name owns DispId 1, the number Label holds on vdLayout; DispIds are scoped to a
        /// single interface, so the reuse does not clash.
        /// </summary>
        [DispId(1)]
        string Name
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
        /// Marshaled as VARIANT_BOOL by default, so true crosses as -1.
        /// </summary>
        [DispId(2)]
        bool EnableLight
        {
            [DispId(2)]
            get;
            [DispId(2)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// The setter sends whatever the caller boxes as a VARIANT with no shape or length check on
        /// the .NET side, leaving validation to the implementing object.
        /// </summary>
        [DispId(3)]
        object Position
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(3)]
            get;
            [DispId(3)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(4)]
        object Ambient
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(4)]
            get;
            [DispId(4)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(5)]
        object Diffuse
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(5)]
            get;
            [DispId(5)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(6)]
        object Specular
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(6)]
            get;
            [DispId(6)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(7)]
        object Spotdirection
        {
            [return: MarshalAs(UnmanagedType.Struct)]
            [DispId(7)]
            get;
            [DispId(7)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        /// <summary>
        /// Spotexponent and Spotcutoff are plain doubles passed by value, with no range enforced on
        /// this side.
        /// </summary>
        [DispId(8)]
        double Spotexponent
        {
            [DispId(8)]
            get;
            [DispId(8)]
            [param: In()]
            set;
        }
        
        [DispId(9)]
        double Spotcutoff
        {
            [DispId(9)]
            get;
            [DispId(9)]
            [param: In()]
            set;
        }
    }
}

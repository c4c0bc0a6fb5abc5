/*
 * Declares a COM-visible dual interface for a named value, whose Name, Value and Type are each
 * readable and writable through shared get/put dispatch IDs.
 */
using System;
using System.Collections.Concurrent;
using System.Reflection;
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// Name uses DispId 0, the standard DISPID_VALUE, and DefaultMember marks it for .NET as well,
    /// so a late-bound read with no member name returns Name.
    /// </summary>
    [ComVisible(true)]
    [Guid("BF034D52-5E8A-4972-97E8-BA70AB7B5C65")]
    [DefaultMember("Name")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface vdXProperty
    {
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

        [DispId(0)]
        string Name
        {
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(0)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        /// <summary>
        /// Value crosses as a VARIANT, and nothing declared here ties its runtime type to the
        /// separate Type property.
        /// </summary>
        [DispId(1)]
        object Value
        {
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(1)]
            [param: MarshalAs(UnmanagedType.Struct)]
            [param: In]
            set;
        }

        [DispId(2)]
        VdConstXPropType Type
        {
            [DispId(2)]
            get;
            [DispId(2)]
            [param: In]
            set;
        }
    }
}

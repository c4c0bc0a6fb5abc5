/*
 * Declares the COM contract for a collection of vdImageDef objects. Entries are read by index
 * through the indexer and Count, added through Add with an image file name, looked up through
 * FindName by that name, and reduced through Purge, which returns an int.
 */
using Microsoft.VisualBasic;
using System;
using System.Runtime.InteropServices;

namespace IxveVo
{
    [TypeLibType(((short)(4160)))]
    [Guid("EA8207F9-08E1-47FE-99FD-FF7F1B91EC95")]
    [ComVisible(true)]
    public interface vdImages
    {
        
        [DispId(6010)]
         object WrapperObject { [return: MarshalAs(UnmanagedType.IDispatch)] [DispId(6010)] get; }

        [DispId(5000)]
        int objectptr { [TypeLibFunc(((short)(64)))] [DispId(5000)] get;}

        /// <summary>
        /// The indexer uses DispId 0, the default member, so a late-bound caller can index the
        /// collection object directly without naming a method.
        /// </summary>
        [DispId(0)]
        vdImageDef this[int Index] { [return: MarshalAs(UnmanagedType.Interface)] [DispId(0)] get;}

        [DispId(1)]
        int Count { [DispId(1)] get;}

        
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        
        vdImageDef Add([In()] [MarshalAs(UnmanagedType.BStr)] string ImageFileName);

        
        [DispId(3)]
        int Purge();

        
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdImageDef FindName([In()] [MarshalAs(UnmanagedType.BStr)] string ImageFileName);

        [DispId(6017)]
        string ObjectType { [return: MarshalAs(UnmanagedType.BStr)] [DispId(6017)] get;}
    }
}

/*
 * Declares the COM contract for an image definition: a read-only name, pixel width, height and
 * color count, a settable Transparency, and ExportToFile, which takes a file name as a BSTR and
 * returns a bool.
 */
using Microsoft.VisualBasic;
using System;
using System.Reflection;
using System.Runtime.InteropServices;

namespace IxveVo
{
    [Guid("8D50B72B-2934-453A-BF53-179170BF0D3F")]
    [TypeLibType(((short)(4160)))]
    [DefaultMember("Name")]
    [ComVisible(true)]
    public interface vdImageDef
    {
        
        [DispId(6010)]
         object WrapperObject { [return: MarshalAs(UnmanagedType.IDispatch)] [DispId(6010)] get; }

        [DispId(5000)]
        int objectptr { [TypeLibFunc(((short)(64)))] [DispId(5000)] get;}

        [DispId(0)]
        string Name { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0)] get;}

        [DispId(1)]
        int Width { [DispId(1)] get;}

        [DispId(2)]
        int Height { [DispId(2)] get;}

        [DispId(3)]
        int NumColors { [DispId(3)] get;}

        [DispId(4)]
        int Transparency { [DispId(4)] get; [param: In()] [DispId(4)] set;}

        
        [DispId(5)]
        
        bool ExportToFile([In()] [MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(6017)]
        string ObjectType { [return: MarshalAs(UnmanagedType.BStr)] [DispId(6017)] get;}
    }
}

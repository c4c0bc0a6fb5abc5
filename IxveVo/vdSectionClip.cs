/*
 * Declares a dual COM interface for a named section clip that is described by an origin point, a
 * direction and an enable flag. Name has DispId 0 and is also the DefaultMember, so clients that
 * read the object without naming a member get its Name.
 */
using System;
using System.Runtime.InteropServices;
namespace IxveVo
{
	/// <summary>
	/// Summary description for vdSectionClip.
	/// </summary>
[Guid("CD8D4F1F-8D91-41BF-8443-11574BB78C75"), ComVisible(true)]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
[System.Reflection.DefaultMember("Name")]
public interface vdSectionClip
	{
		#region Properties
		[DispId(6010)]
		object  WrapperObject {[return: MarshalAs(UnmanagedType.IDispatch)] get;}
		[DispId(5000)]
		Int32 objectptr {[TypeLibFunc(64)] get;} //FUNCFLAG_FRESTRICTED
		[DispId(0)]
		string Name {[return: MarshalAs(UnmanagedType.BStr)] get;[param: In, MarshalAs(UnmanagedType.BStr)] set;}
		[DispId(1)]
		vdxyz OriginPoint {[return: MarshalAs(UnmanagedType.Interface)] get;[param: In, MarshalAs(UnmanagedType.Interface)] set;}
		[DispId(2)]
		vdxyz Direction {[return: MarshalAs(UnmanagedType.Interface)] get;[param: In, MarshalAs(UnmanagedType.Interface)] set;}
		[DispId(3)]
		bool  Enable {get;[param: In] set;}		
		#endregion
	}
}

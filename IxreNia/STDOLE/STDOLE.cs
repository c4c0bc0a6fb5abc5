/*
 * Redeclares the standard OLE font and picture dispatch interfaces so managed code can call them
 * by their fixed GUIDs and dispatch ids, and lists the picture kinds an OLE picture reports.
 */
using System;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms.Design;
using System.Windows.Forms;

namespace IxreNia.STDOLE
{
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("BEF6E003-A874-101A-8BBA-00AA00300CAB")]
	public interface IFontDisp
	{
		[DispId(0)] string Name{get;set;}
		[DispId(2)] decimal Size{get;set;}
		[DispId(3)] bool Bold{get;set;}
		[DispId(4)] bool Italic{get;set;}
		[DispId(5)] bool Underline{get;set;}
		[DispId(6)] bool Strikethrough{get;set;}
		[DispId(7)] short Weight{get;set;}
		[DispId(8)] short Charset{get;set;}
	}
    
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB")]
	public interface IPictureDisp
	{
		[DispId(0)]
        [ComAliasName("stdole.OLE_HANDLE")] int Handle {get;}
		[DispId(2)]
        [ComAliasName("stdole.OLE_HANDLE")] int hPal { get; set; }
		[DispId(3)] short Type{get;}
		/// <summary>
		/// Width and Height use the HIMETRIC aliases, so they are in hundredths of a millimetre,
		/// not pixels.
		/// </summary>
		[DispId(4)] [ComAliasName("stdole.OLE_XSIZE_HIMETRIC")] int Width{get;}
		[DispId(5)] [ComAliasName("stdole.OLE_YSIZE_HIMETRIC")] int Height{get;}
		/// <summary>
		/// The destination rectangle x, y, cx, cy is given in device units on hdc, while the source
		/// rectangle xSrc to cySrc is given in HIMETRIC.
		/// </summary>
		[DispId(6)] void Render(
			int hdc,
			int x, 
			int y, 
			int cx, 
			int cy, 
			[ComAliasName("stdole.OLE_XPOS_HIMETRIC")] int xSrc, 
			[ComAliasName("stdole.OLE_YPOS_HIMETRIC")] int ySrc, 
			[ComAliasName("stdole.OLE_XSIZE_HIMETRIC")] int cxSrc, 
			[ComAliasName("stdole.OLE_YSIZE_HIMETRIC")] int cySrc, 
			IntPtr prcWBounds);
            
	}
	/// <summary>
	/// These are the values the Type property reports for a picture.
	/// </summary>
	enum PICTYPE
	{
		PICTYPE_UNINITIALIZED = -1,
		PICTYPE_NONE = 0,
		PICTYPE_BITMAP = 1,
		PICTYPE_METAFILE = 2,
		PICTYPE_ICON = 3,
		PICTYPE_ENHMETAFILE = 4,
	}
}

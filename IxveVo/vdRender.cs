/*
 * Declares a dual COM interface through which callers draw onto a render surface and convert
 * between coordinate spaces. Conversions hand back their results through ref parameters, and pen,
 * colour, matrix and mode state is set through properties and select or lock calls. Late-bound
 * clients reach each member by its DispId and early-bound clients by its place in declaration
 * order, so changing either breaks existing callers.
 */
using System;
using System.Runtime.InteropServices;
namespace IxveVo
{
	/// <summary>
	/// Summary description for vdRender.
	/// </summary>
[Guid("33337F6E-1BB6-4673-8601-D49B6BCBF181"), ComVisible(true)]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface vdRender
	{
		#region Functions  
		/// <summary>
		/// Converts a view point given as doubles into integer pixels, written into xx and yy, so
		/// the caller must supply variables to receive them.
		/// </summary>
		[DispId(1)] void  ViewToPixel([In]double x1,[In]double y1,[In, Out]ref int xx,[In, Out]ref int yy);
		/// <summary>
		/// Goes the other way: integer pixel input, double view output returned through xx and yy.
		/// </summary>
		[DispId(2)] void  PixelToView([In]int x,[In]int y,[In, Out]ref double xx,[In, Out]ref double yy);
		[DispId(4)] double  PixelSize {get;}
		[DispId(5)] int  Left {get;}
		[DispId(6)] int  Top {get;}
		[DispId(7)] int  Width {get;}
		[DispId(8)] int  Height {get;}
		[DispId(9)] void  Select_Pen([In]VdConstPen PenStyle,[In]int color,[In]double PenWidth);
		[DispId(10)] void Moveto([In]double x,[In]double y,[In]double z);
		[DispId(11)] void  Lineto([In]double x,[In]double y,[In]double z);
		[DispId(12)] VdConstMixMode  Setrop([In]VdConstMixMode newRop);
		[DispId(13)] void  Drawline([In]double x1,[In]double y1,[In]double z1,[In]double x2, [In]double y2, [In]double z2, [In]double Thickness = 0d);
		[DispId(14)] void  Drawpolyline([In][MarshalAs(UnmanagedType.Interface)]vdxyzlist pointlist,[In]double Thickness = 0d);
		/// <summary>
		/// When the last four arguments are omitted, the text is drawn with height 1 and rotation
		/// 0, anchored at its left and bottom.
		/// </summary>
		[DispId(15)] void  Drawtext([In][MarshalAs(UnmanagedType.BStr)]string TextString, [In] double x1, [In] double y1, [In] double z1, [In][MarshalAs(UnmanagedType.Interface)]vdTextstyle Style, [In] double Height = 1d, [In] double Rotation = 0d, [In]VdConstHorJust horjust = VdConstHorJust.VdTextHorLeft, [In] VdConstVerJust verjust = VdConstVerJust.VdTextVerBottom); 
		/// <summary>
		/// Has DispId 34 though it sits between 15 and 16; an early-bound vtable slot follows this
		/// position, not the number.
		/// </summary>
		[DispId(34)] bool  GetTextSize([In][MarshalAs(UnmanagedType.BStr)]string TextString,[In][MarshalAs(UnmanagedType.Interface)]vdTextstyle tstyle,[In]double Height,[In, Out]ref double duWidth,[In, Out]ref double duHeight);
		[DispId(16)] void  Drawarc([In]double cenx,[In]double ceny,[In]double cenz,[In]double Radius,[In]double sangle,[In]double eangle);
		[DispId(17)] void  Drawcircle([In]double cenx,[In]double ceny,[In]double cenz, [In]double Radius);
		[DispId(18)]VdConstPrintMode PrinterMode {get;}
		[DispId(19)]VdConstDrawMode DrawMode {get; [param: In]set;}
		[DispId(20)] void ClearBkColor([In] int color);
		[DispId(21)] void GetWindowExt([In, Out]ref int Left, [In, Out]ref int Top, [In, Out]ref int Right,[In, Out] ref int Bottom);
		[DispId(22)]void PushMatrix();
		[DispId(23)]void PopMatrix();
		[DispId(24)]void SelectWorldMatrix();
		/// <summary>
		/// All three coordinates are in and out, so the point is converted in place and the
		/// caller's variables are overwritten.
		/// </summary>
		[DispId(25)]void WorldToView([In, Out]ref double x1, [In, Out]ref double y1, [In, Out]ref double z1);
		[DispId(26)]void ViewToWorld([In, Out]ref double x1, [In, Out]ref double y1, [In, Out]ref double z1);
		[DispId(27)]void GetViewCenter([In, Out]ref double x1, [In, Out]ref double y1, [In, Out]ref double z1);
		[DispId(28)]int  CurveResolution {get ; [param: In]set;}
		[DispId(33)] 
		vdmatrix Matrix {[return: MarshalAs(UnmanagedType.Interface)] get;[param: In, MarshalAs(UnmanagedType.Interface)]set;}
		/// <summary>
		/// Picture is marshalled as IDispatch rather than a typed interface, so any automation
		/// object can be passed; flag defaults to 1.
		/// </summary>
		[DispId(35)] void DrawImage([In][MarshalAs(UnmanagedType.IDispatch)] object Picture,[In][MarshalAs(UnmanagedType.Interface)] vdxyz lowerLeft, [In] double destHeight, [In] short flag = 1);
		[DispId(36)] void DrawEntity([In][MarshalAs(UnmanagedType.Interface)] vdFigure entity);
		[DispId(37)] void LockPen([In] int PenColor,[In] int FillColor,[In] int FillBkColor,[In] VdConstPen  PenStyle,[In] double PenWidth);
		[DispId(38)] void UnLockPen();
		/// <summary>
		/// Takes a vdColor interface where the older calls take an int colour.
		/// </summary>
		[DispId(5031)] void ClearBkColorEx([In][MarshalAs(UnmanagedType.Interface)] vdColor color);
		[DispId(5032)] void LockPenEx([In][MarshalAs(UnmanagedType.Interface)] vdColor  PenColor, [In][MarshalAs(UnmanagedType.Interface)] vdColor  FillColor, [In][MarshalAs(UnmanagedType.Interface)] vdColor  FillBkColor, [In]VdConstPen  PenStyle, [In]double PenWidth);
		[DispId(5034)] void Select_PenEx([In]VdConstPen  PenStyle,[In][MarshalAs(UnmanagedType.Interface)] vdColor color,[In]double PenWidth);
		[DispId(5049)] 
		vdPalette  Palette{[return: MarshalAs(UnmanagedType.Interface)] get;}
		/// <summary>
		/// pt travels as a VARIANT, so the interface fixes no type for it.
		/// </summary>
		[DispId(5051)] bool IsPointVisible([In][MarshalAs(UnmanagedType.Struct)] object  pt);
		[DispId(6021)] 
		object Selected_Pen{[return: MarshalAs(UnmanagedType.Struct)] get;}
		[DispId(6024)]bool IsBlackAndWhite{get;[param: In]set;}
		#endregion
	}
}

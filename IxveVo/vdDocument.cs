/*
 * Declares the COM contract through which .NET code drives a drawing document object. It covers
 * view and camera settings, the defaults applied to new drawing items, the collections a document
 * owns, loading and saving files or memory buffers, rendering to bitmaps or device contexts, and
 * hit testing by point. The runtime wraps the server object and converts each call according to
 * the marshaling attributes. Strings travel as BSTR, `object` parameters marked Struct travel as
 * VARIANT, and interface-typed members travel as COM interface pointers. Getters and setters of
 * one property share a DispId.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace IxveVo
{
	/// <summary>
	/// The Guid is the interface identifier the COM server must answer to in QueryInterface. The
	/// dual and dispatchable flags make every member reachable two ways: through vtable slots taken
	/// in declaration order, and through IDispatch by DispId. For that reason members must not be
	/// reordered, inserted or removed, or early-bound calls will land on the wrong slot.
	/// </summary>
	[ComVisible(true)]
	[Guid("133EE400-FB29-4842-B667-851C7CC718C7")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface vdDocument
	{
		/// <summary>
		/// The marshaler hands this back as an IDispatch pointer. The managed side therefore
		/// receives a late-bound object, which it can reach through `dynamic` or reflection.
		/// </summary>
		[DispId(6010)]
		object WrapperObject
		{
			[DispId(6010)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}

		/// <summary>
		/// FHidden keeps this getter out of type library browsers and IntelliSense-style listings.
		/// It stays callable through both the vtable and DispId 5000.
		/// </summary>
		[DispId(5000)]
		int objectptr
		{
			[TypeLibFunc(TypeLibFuncFlags.FHidden)]
			[DispId(5000)]
			get;
		}

		/// <summary>
		/// Getter and setter both carry DispId 1. IDispatch tells a property get from a put by the
		/// invoke flags, not by a separate id, so the two ids must stay equal.
		/// </summary>
		[DispId(1)]
		double OriginX
		{
			[DispId(1)]
			get;
			[DispId(1)]
			[param: In]
			set;
		}

		[DispId(2)]
		double ViewSize
		{
			[DispId(2)]
			get;
			[DispId(2)]
			[param: In]
			set;
		}

		[DispId(3)]
		double OriginY
		{
			[DispId(3)]
			get;
			[DispId(3)]
			[param: In]
			set;
		}

		/// <summary>
		/// The setter's string is sent as a BSTR for the duration of the call. The getter's BSTR is
		/// converted into a managed string.
		/// </summary>
		[DispId(4)]
		string FileName
		{
			[DispId(4)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[param: MarshalAs(UnmanagedType.BStr)]
			[DispId(4)]
			[param: In]
			set;
		}

		[DispId(5)]
		bool OrthoMode
		{
			[DispId(5)]
			get;
			[DispId(5)]
			[param: In]
			set;
		}

		[DispId(6)]
		int IDCount
		{
			[DispId(6)]
			get;
		}

		/// <summary>
		/// Only a getter is declared, so a caller cannot assign a different color object through
		/// this property.
		/// </summary>
		[DispId(7)]
		vdColor ActiveColor
		{
			[DispId(7)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// A VARIANT on the wire. The managed side receives whatever the server placed in it as a
		/// boxed object, and the caller must cast it to the type it expects.
		/// </summary>
		[DispId(8)]
		object BasePoint
		{
			[return: MarshalAs(UnmanagedType.Struct)]
			[DispId(8)]
			get;
			[param: MarshalAs(UnmanagedType.Struct)]
			[DispId(8)]
			[param: In]
			set;
		}

		[DispId(9)]
		bool GridMode
		{
			[DispId(9)]
			get;
			[param: In]
			[DispId(9)]
			set;
		}

		/// <summary>
		/// Pairs with GetGridSpace under an unrelated DispId (10 versus 4050). Both ids must keep
		/// matching the server's, since late-bound callers look them up independently.
		/// </summary>
		[DispId(10)]
		void SetGridSpace([In] double xvalue, [In] double yvalue);

		/// <summary>
		/// Both doubles are passed by reference and marshaled in both directions. C# requires them
		/// to be assigned first, e.g. `double x = 0, y = 0; doc.GetGridSpace(ref x, ref y);`, after
		/// which x and y hold whatever the server wrote back.
		/// </summary>
		[DispId(4050)]
		void GetGridSpace([In][Out] ref double xvalue, [In][Out] ref double yvalue);

		[DispId(11)]
		int OsnapMode
		{
			[DispId(11)]
			get;
			[param: In]
			[DispId(11)]
			set;
		}

		[DispId(12)]
		string ActiveLayer
		{
			[DispId(12)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[DispId(12)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			set;
		}

		[DispId(13)]
		string ActiveTextStyle
		{
			[DispId(13)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[DispId(13)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			set;
		}

		[DispId(14)]
		vdBlocks Blocks
		{
			[DispId(14)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(15)]
		vdEntities Entities
		{
			[DispId(15)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(16)]
		vdLayers Layers
		{
			[DispId(16)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(17)]
		vdPrint Printer
		{
			[DispId(17)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(18)]
		vdSelections Selections
		{
			[DispId(18)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(19)]
		vdTextstyles TextStyles
		{
			[DispId(19)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(20)]
		double ActivePenWidth
		{
			[DispId(20)]
			get;
			[param: In]
			[DispId(20)]
			set;
		}

		[DispId(21)]
		double ActiveTextHeight
		{
			[DispId(21)]
			get;
			[param: In]
			[DispId(21)]
			set;
		}

		/// <summary>
		/// Enum-typed properties cross the boundary as their underlying integer. A value outside
		/// the enum's defined members still reaches the server unchanged.
		/// </summary>
		[DispId(22)]
		VdConstFill ActiveFillMode
		{
			[DispId(22)]
			get;
			[param: In]
			[DispId(22)]
			set;
		}

		[DispId(23)]
		vdColor ActiveFillColor
		{
			[DispId(23)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(24)]
		vdColor ActiveFillBkColor
		{
			[DispId(24)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(25)]
		VdConstHorJust ActiveTextHorJustify
		{
			[DispId(25)]
			get;
			[param: In]
			[DispId(25)]
			set;
		}

		[DispId(26)]
		VdConstVerJust ActiveTextVerJustify
		{
			[DispId(26)]
			get;
			[param: In]
			[DispId(26)]
			set;
		}

		[DispId(27)]
		double LineTypeScale
		{
			[DispId(27)]
			get;
			[param: In]
			[DispId(27)]
			set;
		}

		/// <summary>
		/// DispIds need not be contiguous (28 and 30 are absent here). They only have to match the
		/// ids the server publishes.
		/// </summary>
		[DispId(29)]
		double ViewWidth
		{
			[DispId(29)]
			get;
		}

		/// <summary>
		/// C# bakes optional-parameter defaults into the calling code. `SaveAs(name)` therefore
		/// compiles to a call that passes VdConstFileVer.DefaultVersion explicitly.
		/// </summary>
		[DispId(31)]
		bool SaveAs([In][MarshalAs(UnmanagedType.BStr)] string FileName, [In] VdConstFileVer CadVer = VdConstFileVer.DefaultVersion);

		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(32)]
		object GetBoundExtends();

		[DispId(33)]
		bool New();

		/// <summary>
		/// The point goes across as a VARIANT. A null interface pointer returned by the server
		/// arrives as null, so callers test the result before use.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(34)]
		vdFigure GetEntityFromPOINT([In][MarshalAs(UnmanagedType.Struct)] object point);

		[DispId(35)]
		bool IsModified();

		[DispId(36)]
		bool Save();

		/// <summary>
		/// Both trailing arguments default to zero at the call site. FileChecking is a short, so an
		/// int value needs an explicit cast.
		/// </summary>
		[DispId(37)]
		bool Open([In][MarshalAs(UnmanagedType.BStr)] string FileName, [In] int WindowHandleToPlaceCaption = 0, [In] short FileChecking = 0);

		/// <summary>
		/// Looks up by integer id. GetFromHandle below is the string-keyed counterpart.
		/// </summary>
		[DispId(38)]
		[return: MarshalAs(UnmanagedType.Interface)]
		vdPrimary GetFromID([In] int ID);

		[DispId(39)]
		bool SnapMode
		{
			[DispId(39)]
			get;
			[DispId(39)]
			[param: In]
			set;
		}

		[DispId(40)]
		void SetSnapSpace([In] double xvalue, [In] double yvalue);

		/// <summary>
		/// Same reference semantics as GetGridSpace: both variables must be assigned before the
		/// call and receive the server's values afterwards.
		/// </summary>
		[DispId(4051)]
		void GetSnapSpace([In][Out] ref double xvalue, [In][Out] ref double yvalue);

		[DispId(41)]
		object Limits
		{
			[return: MarshalAs(UnmanagedType.Struct)]
			[DispId(41)]
			get;
			[param: MarshalAs(UnmanagedType.Struct)]
			[param: In]
			[DispId(41)]
			set;
		}

		[DispId(42)]
		string SupportPath
		{
			[DispId(42)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[DispId(42)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			set;
		}

		/// <summary>
		/// Out parameters need no initial value in C#. entity and Index hold the server's values
		/// after the call, and the bool result reports the outcome.
		/// </summary>
		[DispId(43)]
		bool GetGripFromPOINT([In][MarshalAs(UnmanagedType.Struct)] object point, [MarshalAs(UnmanagedType.Interface)][Out] out vdFigure entity, [Out] out short Index);

		[DispId(44)]
		string ActiveDimStyle
		{
			[DispId(44)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			[DispId(44)]
			set;
		}

		[DispId(45)]
		vdDimstyles DimStyles
		{
			[DispId(45)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(46)]
		vdPrimary GetFromHandle([In][MarshalAs(UnmanagedType.BStr)] string Handle);

		[DispId(47)]
		double PtSize
		{
			[DispId(47)]
			get;
			[param: In]
			[DispId(47)]
			set;
		}

		[DispId(48)]
		int PtMode
		{
			[DispId(48)]
			get;
			[DispId(48)]
			[param: In]
			set;
		}

		[DispId(49)]
		VdConstPen ActivePenStyle
		{
			[DispId(49)]
			get;
			[DispId(49)]
			[param: In]
			set;
		}

		/// <summary>
		/// The two corner points go as VARIANTs, the pixel size as two ints. The result comes back
		/// as a late-bound IDispatch object.
		/// </summary>
		[DispId(51)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object RenderToBitmap([In] int ImageWidth, [In] int ImageHeight, [In][MarshalAs(UnmanagedType.Struct)] object LowerLeftPoint, [In][MarshalAs(UnmanagedType.Struct)] object UperRightPoint);

		[DispId(52)]
		object Axis3DRotations
		{
			[return: MarshalAs(UnmanagedType.Struct)]
			[DispId(52)]
			get;
			[param: MarshalAs(UnmanagedType.Struct)]
			[param: In]
			[DispId(52)]
			set;
		}

		[DispId(53)]
		object TargetPoint
		{
			[DispId(53)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
			[param: MarshalAs(UnmanagedType.Struct)]
			[param: In]
			[DispId(53)]
			set;
		}

		[DispId(54)]
		VdConstDrawMode View3DMode
		{
			[DispId(54)]
			get;
			[param: In]
			[DispId(54)]
			set;
		}

		[DispId(55)]
		VdConstShowEdge showEdge
		{
			[DispId(55)]
			get;
			[param: In]
			[DispId(55)]
			set;
		}

		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(50)]
		vdFigure Get3dEntityFromPOINT([In][MarshalAs(UnmanagedType.Struct)] object point);

		[DispId(310)]
		double LensAngle
		{
			[DispId(310)]
			get;
			[param: In]
			[DispId(310)]
			set;
		}

		[DispId(311)]
		double FocalLength
		{
			[DispId(311)]
			get;
			[param: In]
			[DispId(311)]
			set;
		}

		[DispId(312)]
		VdConstPerspectiveMod PerspectiveMod
		{
			[DispId(312)]
			get;
			[param: In]
			[DispId(312)]
			set;
		}

		/// <summary>
		/// Width and height are shorts, so callers holding ints must cast, and the cast is
		/// unchecked by default. For example, 40000 becomes -25536. RenderToDCEx below takes the
		/// same sizes as ints.
		/// </summary>
		[DispId(56)]
		void RenderToDC([In] int destDC, [In][MarshalAs(UnmanagedType.Struct)] object LowerLeftPoint, [In][MarshalAs(UnmanagedType.Struct)] object UperRirghtPoint, [In] short destWidthPix, [In] short destHeightPix);

		[DispId(57)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object Purge([In][MarshalAs(UnmanagedType.BStr)] string PurgeFlag);

		[DispId(58)]
		void SetModifiedFlag([In] bool Value);

		[DispId(300)]
		vdLights Lights
		{
			[DispId(300)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// The buffer comes back through an out VARIANT alongside an int return value.
		/// </summary>
		[DispId(301)]
		int SaveToMemory([MarshalAs(UnmanagedType.Struct)][Out] out object ByteArray);

		/// <summary>
		/// Takes the buffer as a VARIANT and the size as a separate int, so the caller supplies
		/// both.
		/// </summary>
		[DispId(302)]
		void CreateFromMemory([In][MarshalAs(UnmanagedType.Struct)] object ByteArray, [In] int size);

		[DispId(303)]
		double PixelSize
		{
			[DispId(303)]
			get;
		}

		[DispId(304)]
		vdLayouts LayOuts
		{
			[DispId(304)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(305)]
		vdLayout ActiveLayOut
		{
			[DispId(305)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.Interface)]
			[DispId(305)]
			set;
		}

		[DispId(306)]
		vdEntities ActiveLayOutEntities
		{
			[DispId(306)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// The picture data travels as a VARIANT next to the BSTR name. AddPictureToListString
		/// below takes the data as a string with a flag instead.
		/// </summary>
		[DispId(308)]
		void AddPictureToList([In][MarshalAs(UnmanagedType.BStr)] string Name, [In][MarshalAs(UnmanagedType.Struct)] object ByteArray);

		[DispId(409)]
		string FileVersion
		{
			[DispId(409)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			[DispId(409)]
			set;
		}

		[DispId(1000)]
		VdConstLineWeight DefaultLineWeight
		{
			[DispId(1000)]
			get;
			[param: In]
			[DispId(1000)]
			set;
		}

		[DispId(1001)]
		VdConstLWDisplay LineWeightDisplay
		{
			[DispId(1001)]
			get;
			[param: In]
			[DispId(1001)]
			set;
		}

		[DispId(3671)]
		object LastPoint
		{
			[return: MarshalAs(UnmanagedType.Struct)]
			[DispId(3671)]
			get;
		}

		[DispId(3785)]
		double Angbase
		{
			[DispId(3785)]
			get;
			[param: In]
			[DispId(3785)]
			set;
		}

		[DispId(3786)]
		VdConstAngDir Angdir
		{
			[DispId(3786)]
			get;
			[param: In]
			[DispId(3786)]
			set;
		}

		[DispId(3787)]
		VdConstAunits Aunits
		{
			[DispId(3787)]
			get;
			[param: In]
			[DispId(3787)]
			set;
		}

		[DispId(3788)]
		short Auprec
		{
			[DispId(3788)]
			get;
			[param: In]
			[DispId(3788)]
			set;
		}

		[DispId(3789)]
		VdConstLunits Lunits
		{
			[DispId(3789)]
			get;
			[param: In]
			[DispId(3789)]
			set;
		}

		[DispId(3790)]
		short Luprec
		{
			[DispId(3790)]
			get;
			[param: In]
			[DispId(3790)]
			set;
		}

		[DispId(4012)]
		void ClearUndoMem();

		[DispId(5119)]
		void GarbageCollector();

		[DispId(4015)]
		vdLayout Model
		{
			[DispId(4015)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(4052)]
		double SnapAngle
		{
			[DispId(4052)]
			get;
			[param: In]
			[DispId(4052)]
			set;
		}

		[DispId(4053)]
		VdConstSnapStyle SnapStyle
		{
			[DispId(4053)]
			get;
			[param: In]
			[DispId(4053)]
			set;
		}

		[DispId(4054)]
		VdConstSnapIso SnapIso
		{
			[DispId(4054)]
			get;
			[param: In]
			[DispId(4054)]
			set;
		}

		[DispId(4055)]
		object SnapBase
		{
			[return: MarshalAs(UnmanagedType.Struct)]
			[DispId(4055)]
			get;
			[param: MarshalAs(UnmanagedType.Struct)]
			[param: In]
			[DispId(4055)]
			set;
		}

		/// <summary>
		/// The matrix is an interface pointer passed by reference in both directions. The caller
		/// must pass an assigned variable, which may be null, and it may hold a different object
		/// after the call.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(4056)]
		vdFigure GetEntityFromPointEx([In][MarshalAs(UnmanagedType.Struct)] object point, [Out][MarshalAs(UnmanagedType.Interface)][In] ref vdmatrix mat);

		/// <summary>
		/// All three interface arguments use the same by-reference, two-way passing. Each variable
		/// must be assigned beforehand and is read back after the call.
		/// </summary>
		[DispId(4099)]
		bool GetMouseOverEntity([In][MarshalAs(UnmanagedType.Struct)] object pt, [Out][MarshalAs(UnmanagedType.Interface)][In] ref vdFigure Outer, [Out][MarshalAs(UnmanagedType.Interface)][In] ref vdFigure Inner, [Out][MarshalAs(UnmanagedType.Interface)][In] ref vdmatrix mat2world);

		[DispId(4072)]
		VdConstGripBlock GripBlock
		{
			[DispId(4072)]
			get;
			[param: In]
			[DispId(4072)]
			set;
		}

		[DispId(5062)]
		VdConstGripSnap GripSnap
		{
			[DispId(5062)]
			get;
			[param: In]
			[DispId(5062)]
			set;
		}

		[DispId(4082)]
		bool KeepAttributeHeight
		{
			[DispId(4082)]
			get;
			[DispId(4082)]
			[param: In]
			set;
		}

		[DispId(4083)]
		object FileProperties
		{
			[DispId(4083)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
			[param: In]
			[param: MarshalAs(UnmanagedType.Struct)]
			[DispId(4083)]
			set;
		}

		[DispId(4086)]
		string FileError
		{
			[DispId(4086)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[DispId(4062)]
		short BlockColorOper
		{
			[DispId(4062)]
			get;
			[DispId(4062)]
			[param: In]
			set;
		}

		/// <summary>
		/// CadVer and flag are both optional and filled in at the call site. The result is a
		/// VARIANT the caller must cast.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(4065)]
		object ExportDistributionFiles([In][MarshalAs(UnmanagedType.BStr)] string FolderName, [In][MarshalAs(UnmanagedType.BStr)] string FileExtension, [In] VdConstFileVer CadVer = VdConstFileVer.DefaultVersion, [In] int flag = 0);

		/// <summary>
		/// Unlike SaveAs, this takes the file version as a plain int, so a VdConstFileVer value
		/// needs an explicit `(int)` cast.
		/// </summary>
		[DispId(4066)]
		bool ExportToFile([In][MarshalAs(UnmanagedType.BStr)] string FileName, [In] int FileVersion, [In][MarshalAs(UnmanagedType.Struct)] object FileProperties);

		[DispId(6007)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string FindFile([In][MarshalAs(UnmanagedType.BStr)] string FileName);

		[DispId(5001)]
		vdPalette Palette
		{
			[DispId(5001)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(4070)]
		vdImages Images
		{
			[DispId(4070)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(4074)]
		vdLineTypes LineTypes
		{
			[DispId(4074)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(4075)]
		vdHatchPatterns HatchPatterns
		{
			[DispId(4075)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(5087)]
		bool ExplodeEx([In] VdConstExplodeEx flag);

		[DispId(5094)]
		bool PolarTrack
		{
			[DispId(5094)]
			get;
			[DispId(5094)]
			[param: In]
			set;
		}

		[DispId(5095)]
		double PolarTrackAngle
		{
			[DispId(5095)]
			get;
			[DispId(5095)]
			[param: In]
			set;
		}

		[DispId(5106)]
		bool MirrorText
		{
			[DispId(5106)]
			get;
			[param: In]
			[DispId(5106)]
			set;
		}

		/// <summary>
		/// Same shape as SaveToMemory: an int return plus the buffer in an out VARIANT.
		/// </summary>
		[DispId(6011)]
		int SaveToCompressMemory([MarshalAs(UnmanagedType.Struct)][Out] out object ByteArray);

		/// <summary>
		/// Same shape as CreateFromMemory: buffer VARIANT plus a separate int size.
		/// </summary>
		[DispId(6012)]
		void CreateFromCompressMemory([In][MarshalAs(UnmanagedType.Struct)] object ByteArray, [In] int size);

		[return: MarshalAs(UnmanagedType.BStr)]
		[DispId(6013)]
		string GetEnvironmentVariable([In][MarshalAs(UnmanagedType.BStr)] string variable);

		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(6014)]
		vdObject GetWrapperObject([In][MarshalAs(UnmanagedType.Struct)] object vdfObj);

		[DispId(6017)]
		string ObjectType
		{
			[DispId(6017)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[DispId(6022)]
		bool IgnoreDeleted
		{
			[DispId(6022)]
			get;
			[param: In]
			[DispId(6022)]
			set;
		}

		/// <summary>
		/// PreserveSig makes the runtime call the signature exactly as written. No HRESULT is
		/// checked, so a failure surfaces through the returned object rather than as an exception.
		/// ComAliasName only records the enum's type library name.
		/// </summary>
		[DispId(6023)]
		[MethodImpl(MethodImplOptions.PreserveSig)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object CreateInstance([ComAliasName("IxveVo.VdConstObjectType")] VdConstObjectType ObjectType);

		/// <summary>
		/// The flag int is passed through unchanged. The result is converted from a BSTR to a
		/// managed string.
		/// </summary>
		[DispId(6026)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string SaveToMemoryString([In] int flag);

		/// <summary>
		/// Takes the string and a flag and reports the outcome as a bool.
		/// </summary>
		[DispId(6027)]
		bool CreateFromMemoryString([In][MarshalAs(UnmanagedType.BStr)] string MemoryString, [In] int flag);

		/// <summary>
		/// With PreserveSig on a void method, no HRESULT is read, so this call raises no COM
		/// exception even if the server reports failure.
		/// </summary>
		[DispId(6031)]
		[MethodImpl(MethodImplOptions.PreserveSig)]
		void AddPictureToListString([In][MarshalAs(UnmanagedType.BStr)] string Name, [In][MarshalAs(UnmanagedType.BStr)] string MemoryString, [In] int flag);

		[DispId(6036)]
		int SaveToVDFMemory([Out][MarshalAs(UnmanagedType.Struct)] out object ByteArray);

		/// <summary>
		/// The entity goes in as an interface pointer. The result is a VARIANT whose contents the
		/// caller casts to the expected type.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(6037)]
		object GetExplodedEntities([In][MarshalAs(UnmanagedType.Interface)] vdFigure entity);

		[DispId(6038)]
		void RenderToDCEx([In] int destDC, [In][MarshalAs(UnmanagedType.Struct)] object LowerLeftPoint, [In][MarshalAs(UnmanagedType.Struct)] object UperRirghtPoint, [In] int Xorigin, [In] int Yorigin, [In] int destWidthPix, [In] int destHeightPix, [In] int SplitSize);

		/// <summary>
		/// Dispatches by name on another object. The target goes as IDispatch, the method name as a
		/// BSTR, and the kind selector as a plain int. The arguments travel bundled in one VARIANT,
		/// and the result comes back as a VARIANT.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(6043)]
		object InvokeEx([In][MarshalAs(UnmanagedType.IDispatch)] object obj, [In][MarshalAs(UnmanagedType.BStr)] string method, [In] int methodtype, [In][MarshalAs(UnmanagedType.Struct)] object parameters);
	}
}

/*
 * Declares a COM-visible dual interface through which COM and late-bound clients reach one drawing
 * entity. It covers general figure operations (erase, copy, move, rotate, scale, grips, intersect,
 * break, explode), pen and layer settings, text placement and formatting, and tag, prompt and
 * value strings. Each member has a fixed DispId, so IDispatch callers bind by number. The
 * MarshalAs attributes fix the wire types: strings travel as BSTR, points and arrays as VARIANT,
 * and related objects as interface pointers.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo
{
	/// <summary>
	/// FDual with FDispatchable exposes the members through both the vtable and IDispatch. In a
	/// dual interface the vtable slots follow declaration order, so reordering members breaks
	/// early-bound clients. The Guid is the interface IID, and changing it stops existing clients
	/// from finding the interface.
	/// </summary>
	[ComVisible(true)]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("BBDADB2D-5F0A-4079-A25D-B784483A92D7")]
	public interface vdAttrib
	{
		/// <summary>
		/// Returned as a bare IDispatch rather than a typed interface, so callers can reach its
		/// members only by late binding.
		/// </summary>
		[DispId(6010)]
		object WrapperObject { [DispId(6010)] [return:MarshalAs(UnmanagedType.IDispatch)] get; }

		/// <summary>
		/// FHidden keeps this getter out of type-library browsers, but callers can still invoke it
		/// by DispId 5000.
		/// </summary>
		[DispId(5000)]
        int objectptr { [DispId(5000)] [TypeLibFunc(TypeLibFuncFlags.FHidden)] get; }

		/// <summary>
		/// The getter and setter share DispId 1, and COM tells them apart by invoke kind (propget
		/// or propput). The same pattern holds for every read-write property below.
		/// </summary>
		[DispId(1)]
        string Label { [DispId(1)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(1)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(7)]
		string Type { [DispId(7)] [return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(8)]
		int ID { [DispId(8)] get; }

		[DispId(54)]
		string Handle { [DispId(54)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(54)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(12)]
		void Update();

		[DispId(13)]
		void Erase();

		[DispId(14)]
		[return:MarshalAs(UnmanagedType.Interface)]
		vdPrimary Copy();

		[DispId(100)]
		vdXProperties XProperties { [DispId(100)] [return:MarshalAs(UnmanagedType.Interface)] get; }

		[DispId(4096)]
		bool Deleted { [DispId(4096)] [param:In] set; [DispId(4096)] get; }

		[DispId(2)]
		string LayerName { [DispId(2)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(2)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(3)]
		VdConstHighLight HighLight { [DispId(3)] [param:In] set; [DispId(3)] get; }

		[DispId(4)]
		vdColor PenColor { [DispId(4)] [return:MarshalAs(UnmanagedType.Interface)] get; }

		[DispId(5)]
		VdConstPen PenStyle { [DispId(5)] [param:In] set; [DispId(5)] get; }

		[DispId(6)]
		double PenWidth { [DispId(6)] [param:In] set; [DispId(6)] get; }

		[DispId(9)]
		bool VisibleOnScreen { [DispId(9)] get; }

		[DispId(10)]
		bool Visible { [DispId(10)] get; }

		[DispId(11)]
		void Invalidate();

		/// <summary>
		/// UnmanagedType.Struct on an object parameter or return marshals it as a VARIANT. The
		/// caller gets back whatever VARIANT the implementation fills in and must unpack it.
		/// </summary>
		[DispId(15)]
		[return:MarshalAs(UnmanagedType.Struct)]
		Object GetBoundingBox();
		[DispId(16)]
		void Move([In][MarshalAs(UnmanagedType.Struct)]Object FromPoint, [In][MarshalAs(UnmanagedType.Struct)]Object ToPoint);
		[DispId(17)]
		void Rotate([In][MarshalAs(UnmanagedType.Struct)]Object BasePoint, [In]double RotAngle);
		[DispId(18)]
		void Scale([In][MarshalAs(UnmanagedType.Struct)]Object BasePoint, [In]double ScaleFactor);
		[DispId(19)]
		[return:MarshalAs(UnmanagedType.Struct)]
		Object IntersectWith([In][MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In]VdConstInters intersectOption);
		/// <summary>
		/// Both entity arguments are passed by reference in both directions, so the callee can
		/// replace the caller's references. The two points arrive as VARIANTs.
		/// </summary>
		[DispId(4031)]
		bool Break([In][MarshalAs(UnmanagedType.Struct)] object p1, [In][MarshalAs(UnmanagedType.Struct)] object p2, [In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);
		[DispId(120)]
		void ScaleEntity([In][MarshalAs(UnmanagedType.Struct)]Object BasePoint, [In]double ScaleFactor);
		[DispId(50)]
		bool ShowGrips { [DispId(50)] [param:In] set; [DispId(50)] get; }

		[DispId(51)]
		Object Grips { [DispId(51)] [return:MarshalAs(UnmanagedType.Struct)] get; }

		[DispId(52)]
		void DrawGrips();
		/// <summary>
		/// Indexes is a VARIANT. Because dz defaults to 0, a caller that omits it moves the
		/// selected grips with no change along z.
		/// </summary>
		[DispId(53)]
		void MoveGripPointsAt([In][MarshalAs(UnmanagedType.Struct)]object Indexes, [In] double dx, [In] double dy, [In]double dz = 0d);
		[DispId(55)]
		double Thickness { [DispId(55)] [param:In] set; [DispId(55)] get; }

		[DispId(56)]
		double Area { [DispId(56)] get; }

		[DispId(57)]
		double Length { [DispId(57)] get; }

		[DispId(58)]
		string URL { [DispId(58)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(58)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(59)]
		string ToolTip { [DispId(59)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(59)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(60)]
		vdLayer LayerEntity { [DispId(60)] [return:MarshalAs(UnmanagedType.Interface)] get; }

		/// <summary>
		/// When KeepEntity is omitted, the C# default of false is emitted into the type library as
		/// the optional value.
		/// </summary>
		[DispId(4030)]
		[return:MarshalAs(UnmanagedType.Struct)]
		object Explode([In]bool KeepEntity =false);
		[DispId(1000)]
		double LineTypeScale { [DispId(1000)] [param:In] set; [DispId(1000)] get; }

		[DispId(1001)]
		VdConstLineWeight LineWeight { [DispId(1001)] [param:In] set; [DispId(1001)] get; }

		/// <summary>
		/// Both the getter and the setter carry the vector as a VARIANT rather than as a typed
		/// struct.
		/// </summary>
		[DispId(340)]
		Object ExtrusionVector { [DispId(340)] [param:In] [param:MarshalAs(UnmanagedType.Struct)] set; [DispId(340)]
		[return:MarshalAs(UnmanagedType.Struct)] get; }

		[DispId(341)]
		void Transformby([In][MarshalAs(UnmanagedType.Interface)]vdmatrix mat);
		[DispId(5007)]
		[return:MarshalAs(UnmanagedType.Struct)]
		object GetSamplePoints([In]int CurveResolution, [In]double PixelSize);
		[DispId(5105)]
		[return:MarshalAs(UnmanagedType.Interface)]
		vdPolyface GetPolyFace([In]int numCurveSegmnets);
		/// <summary>
		/// This member starts the text-related group (insertion point, height, rotation, style,
		/// string, justification, text box, width factor and alignment point). These members sit on
		/// the same interface as the generic figure members above.
		/// </summary>
		[DispId(20)]
		Object InsertionPoint { [DispId(20)] [param:In] [param:MarshalAs(UnmanagedType.Struct)] set; [DispId(20)]
		[return:MarshalAs(UnmanagedType.Struct)] get; }

		[DispId(21)]
		double Height { [DispId(21)] [param:In] set; [DispId(21)] get; }

		[DispId(22)]
		double Rotation { [DispId(22)] [param:In] set; [DispId(22)] get; }

		[DispId(23)]
		string StyleName { [DispId(23)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(23)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(24)]
		string TextString { [DispId(24)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(24)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(25)]
		VdConstVerJust VerJustify { [DispId(25)] [param:In] set; [DispId(25)] get; }

		[DispId(26)]
		VdConstHorJust HorJustify { [DispId(26)] [param:In] set; [DispId(26)] get; }

		[DispId(27)]
		[return:MarshalAs(UnmanagedType.Struct)]
		Object GetTextBox();
		[DispId(3782)]
		VdConstTextstyleFlag flag { [DispId(3782)] [param:In] set; [DispId(3782)] get; }

		[DispId(3783)]
		double WidthFactor { [DispId(3783)] [param:In] set; [DispId(3783)] get; }

		[DispId(3784)]
		Object AlignmentPoint { [DispId(3784)] [param:In] [param:MarshalAs(UnmanagedType.Struct)] set; [DispId(3784)]
		[return:MarshalAs(UnmanagedType.Struct)] get; }

		[DispId(4027)]
		bool InVisibleMode { [DispId(4027)] [param:In] set; [DispId(4027)] get; }

		/// <summary>
		/// ValueString, PromptString and TagString are read-write BSTR properties with their own
		/// DispIds, 28 to 30.
		/// </summary>
		[DispId(28)]
		string ValueString { [DispId(28)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(28)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(29)]
		string PromptString { [DispId(29)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(29)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		[DispId(30)]
		string TagString { [DispId(30)] [param:In] [param:MarshalAs(UnmanagedType.BStr)] set; [DispId(30)]
		[return:MarshalAs(UnmanagedType.BStr)] get; }

		/// <summary>
		/// ObjectType is a separate read-only BSTR member with its own DispId (6017), distinct from
		/// Type at DispId 7.
		/// </summary>
		[DispId(6017)]
		string ObjectType { [DispId(6017)] [return:MarshalAs(UnmanagedType.BStr)] get; }

	}
}

using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using IxveVo;

namespace IxveVo
{
	#region vdText Interface
	/// <summary>
	/// Ids 6010, 5000, 1, 7, 8, 54, 12, 13, 14, 100, 4096, 3782, 3783 and 6017 carry the same
	/// meaning and number in vdTextstyle. The shared numbering is what lets late-bound callers
	/// reach these members on either type by id.
	/// </summary>
	[Guid("AA2F8F3E-97CB-43D5-B9CA-62E1F1050428")]
    [ComVisible(true)]
	[TypeLibType((short)4160)]
	public interface vdText
	{
		/// <summary>
		///  Object Wrapper if the object is wrapped <p/>
		/// </summary>
		[DispId(6010)]
		object WrapperObject
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(6010)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
		/// <summary>
		///  internal function - returns pointer to this object <p/>
		/// </summary>
		[DispId(5000)]
		int objectptr
		{
			/// <summary>
			///  Getter
			/// </summary>
			[TypeLibFunc((short)64)]
			[DispId(5000)]
			get;
		}
		/// <summary>
		///  Label of the object <p/>
		/// </summary>
		[DispId(1)]
		string Label
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(1)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(1)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  The type of the object (CIRCLE, ARC, TEXT...etc). <p/>
		/// </summary>
		[DispId(7)]
		string Type
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(7)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}
		/// <summary>
		///  The unique ID of the object <p/>
		/// </summary>
		[DispId(8)]
		int ID
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(8)]
			get;
		}
		/// <summary>
		///  The database handle of the object <p/>
		/// </summary>
		[DispId(54)]
		string Handle
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(54)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(54)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		/// <summary>
		/// Each DispId must match the id the component publishes for that member. A wrong number
		/// calls a different member, or fails, when the call is dispatched by id.
		/// </summary>
		[DispId(12)]
		void Update();

		[DispId(13)]
		void Erase();

		/// <summary>
		/// The result is typed as vdPrimary rather than vdText. A caller that needs the text
		/// members must cast the copy and handle a failed cast.
		/// </summary>
		[DispId(14)]
		[return: MarshalAs(UnmanagedType.Interface)]
		vdPrimary Copy();

		/// <summary>
		///  Extended properties of the object <p/>
		/// </summary>
		[DispId(100)]
		vdXProperties XProperties
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(100)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		/// <summary>
		///  Returns true if the object has been deleted - but not yet erased from memory. <p/>
		/// </summary>
		[DispId(4096)]
		bool Deleted
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(4096)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(4096)]
			[param: In]
			set;
		}
		/// <summary>
		///  Layer name of the object <p/>
		/// </summary>
		[DispId(2)]
		string LayerName
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(2)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(2)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Highlight state of the object <p/>
		/// </summary>
		[DispId(3)]
		VdConstHighLight HighLight
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3)]
			[param: In]
			set;
		}
		/// <summary>
		///  Pen color of the object <p/>
		/// </summary>
		[DispId(4)]
		vdColor PenColor
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(4)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		/// <summary>
		///  Pen style of the object <p/>
		/// </summary>
		[DispId(5)]
		VdConstPen PenStyle
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(5)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(5)]
			[param: In]
			set;
		}
		/// <summary>
		///  Pen width of the object <p/>
		/// </summary>
		[DispId(6)]
		double PenWidth
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(6)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(6)]
			[param: In]
			set;
		}
		/// <summary>
		///  Returns true if the object is visible on screen <p/>
		/// </summary>
		[DispId(9)]
		bool VisibleOnScreen
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(9)]
			get;
		}
		/// <summary>
		///  Returns true if the object is visible <p/>
		/// </summary>
		[DispId(10)]
		bool Visible
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(10)]
			get;
		}

		[DispId(11)]
		void Invalidate();

		/// <summary>
		/// The box comes back as a VARIANT. Its layout is defined by the component, so callers must
		/// unpack it and check it rather than assume a shape.
		/// </summary>
		[DispId(15)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetBoundingBox();

		/// <summary>
		/// Both points travel as VARIANTs, so any value the component accepts as a point can be
		/// passed. The compiler does not check the shape of these arguments.
		/// </summary>
		[DispId(16)]
		void Move([In] [MarshalAs(UnmanagedType.Struct)] object FromPoint, [In] [MarshalAs(UnmanagedType.Struct)] object ToPoint);

		/// <summary>
		/// The base point is a VARIANT. The angle units are the component's own, and no conversion
		/// is done here.
		/// </summary>
		[DispId(17)]
		void Rotate([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);

		/// <summary>
		/// ScaleEntity has the same signature but a different id (120). The two ids must not be
		/// swapped.
		/// </summary>
		[DispId(18)]
		void Scale([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

		/// <summary>
		/// The other entity is passed as a vdFigure interface pointer. The intersection points
		/// return as a single VARIANT, which may hold no points.
		/// </summary>
		[DispId(19)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object IntersectWith([In] [MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);

		/// <summary>
		/// Both figure references are in/out. The component may replace the objects the caller
		/// passed, so read both again after the call. The bool result reports whether the break
		/// took place.
		/// </summary>
		[DispId(4031)]
		bool Break([In] [MarshalAs(UnmanagedType.Struct)] object p1, [In] [MarshalAs(UnmanagedType.Struct)] object p2, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

		/// <summary>
		/// This is a separate dispatch member from Scale (id 18), although both take a base point
		/// and a factor.
		/// </summary>
		[DispId(120)]
		void ScaleEntity([In] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

		/// <summary>
		///  Show the grips of the object <p/>
		/// </summary>
		[DispId(50)]
		bool ShowGrips
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(50)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(50)]
			[param: In]
			set;
		}
		/// <summary>
		///  Grip points of the object <p/>
		/// </summary>
		[DispId(51)]
		object Grips
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(51)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
		}

		/// <summary>
		/// This differs from ShowGrips (id 50), which is a property. This call asks the component
		/// to draw the grips.
		/// </summary>
		[DispId(52)]
		void DrawGrips();

		/// <summary>
		/// Indexes is a VARIANT that selects the grips to move. dz defaults to 0, so a call with
		/// two offsets moves the grips only in the plane.
		/// </summary>
		[DispId(53)]
		void MoveGripPointsAt([In] [MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0d);

		/// <summary>
		///  Thickness of the object <p/>
		/// </summary>
		[DispId(55)]
		double Thickness
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(55)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(55)]
			[param: In]
			set;
		}
		/// <summary>
		///  Area of the object <p/>
		/// </summary>
		[DispId(56)]
		double Area
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(56)]
			get;
		}
		/// <summary>
		///  Length of the object <p/>
		/// </summary>
		[DispId(57)]
		double Length
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(57)]
			get;
		}
		/// <summary>
		///  URL of the object <p/>
		/// </summary>
		[DispId(58)]
		string URL
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(58)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(58)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Tooltip of the object <p/>
		/// </summary>
		[DispId(59)]
		string ToolTip
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(59)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(59)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Layer of the object <p/>
		/// </summary>
		[DispId(60)]
		vdLayer LayerEntity
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(60)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// By default KeepEntity is false. The exploded parts come back in one VARIANT.
		/// </summary>
		[DispId(4030)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object Explode([In] bool KeepEntity = false);

		/// <summary>
		///  Line type scale of the object <p/>
		/// </summary>
		[DispId(1000)]
		double LineTypeScale
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(1000)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(1000)]
			[param: In]
			set;
		}
		/// <summary>
		///  Line weight of the object <p/>
		/// </summary>
		[DispId(1001)]
		VdConstLineWeight LineWeight
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(1001)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(1001)]
			[param: In]
			set;
		}
		/// <summary>
		///  Extrusion vector of the object <p/>
		/// </summary>
		[DispId(340)]
		object ExtrusionVector
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(340)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(340)]
			[param: In]
			[param: MarshalAs(UnmanagedType.Struct)]
			set;
		}

		/// <summary>
		/// The matrix is passed as an interface pointer, not a VARIANT. It must be a vdmatrix from
		/// the same component.
		/// </summary>
		[DispId(341)]
		void Transformby([In] [MarshalAs(UnmanagedType.Interface)] vdmatrix mat);

		/// <summary>
		/// The points come back in a VARIANT. The number of points depends on both the curve
		/// resolution and the pixel size passed in.
		/// </summary>
		[DispId(5007)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);

		/// <summary>
		/// The segment count is passed through unchanged. Callers must choose it, because no
		/// default is given.
		/// </summary>
		[DispId(5105)]
		[return: MarshalAs(UnmanagedType.Interface)]
		vdPolyface GetPolyFace([In] int numCurveSegmnets);

		/// <summary>
		///  Insertion point of the text <p/>
		/// </summary>
		[DispId(20)]
		object InsertionPoint
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(20)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(20)]
			[param: In]
			[param: MarshalAs(UnmanagedType.Struct)]
			set;
		}
		/// <summary>
		///  Text height <p/>
		/// </summary>
		[DispId(21)]
		double Height
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(21)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(21)]
			[param: In]
			set;
		}
		/// <summary>
		///  Rotation of the text <p/>
		/// </summary>
		[DispId(22)]
		double Rotation
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(22)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(22)]
			[param: In]
			set;
		}
		/// <summary>
		///  Textstyle name of the text <p/>
		/// </summary>
		[DispId(23)]
		string StyleName
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(23)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(23)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Text string <p/>
		/// </summary>
		[DispId(24)]
		string TextString
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(24)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(24)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Vertical justification of the text <p/>
		/// </summary>
		[DispId(25)]
		VdConstVerJust VerJustify
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(25)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(25)]
			[param: In]
			set;
		}
		/// <summary>
		///  Horizontal justification of the text <p/>
		/// </summary>
		[DispId(26)]
		VdConstHorJust HorJustify
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(26)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(26)]
			[param: In]
			set;
		}

		/// <summary>
		/// The text box is a VARIANT distinct from GetBoundingBox (id 15). The two ids must stay
		/// separate.
		/// </summary>
		[DispId(27)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetTextBox();

		/// <summary>
		///  Textstyle flags of the text <p/>
		/// </summary>
		[DispId(3782)]
		VdConstTextstyleFlag flag
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3782)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3782)]
			[param: In]
			set;
		}
		/// <summary>
		///  Width factor of the text <p/>
		/// </summary>
		[DispId(3783)]
		double WidthFactor
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3783)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3783)]
			[param: In]
			set;
		}
		/// <summary>
		///  Alignment point of the text <p/>
		/// </summary>
		[DispId(3784)]
		object AlignmentPoint
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3784)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3784)]
			[param: In]
			[param: MarshalAs(UnmanagedType.Struct)]
			set;
		}
		/// <summary>
		///  Type name of the object <p/>
		/// </summary>
		[DispId(6017)]
		string ObjectType
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(6017)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

	}
	#endregion // vdText Interface

	#region vdTextstyle Interface
	/// <summary>
	/// Ids are scoped to each interface. Here 15, 16 and 17 mean FontFile, StyleName and Height,
	/// while in vdText the same numbers name GetBoundingBox, Move and Rotate. Do not copy ids
	/// across between the two types.
	/// </summary>
	[Guid("789CECF1-072B-4E1D-8968-CEE861EE9FE2")]
    [ComVisible(true)]
	[TypeLibType((short)4160)]
	public interface vdTextstyle
	{
		/// <summary>
		///  Object Wrapper if the object is wrapped <p/>
		/// </summary>
		[DispId(6010)]
		object WrapperObject
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(6010)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
		/// <summary>
		///  internal function - returns pointer to this object <p/>
		/// </summary>
		[DispId(5000)]
		int objectptr
		{
			/// <summary>
			///  Getter
			/// </summary>
			[TypeLibFunc((short)64)]
			[DispId(5000)]
			get;
		}
		/// <summary>
		///  Label of the object <p/>
		/// </summary>
		[DispId(1)]
		string Label
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(1)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(1)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  The type of the object (CIRCLE, ARC, TEXT...etc). <p/>
		/// </summary>
		[DispId(7)]
		string Type
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(7)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}
		/// <summary>
		///  The unique ID of the object <p/>
		/// </summary>
		[DispId(8)]
		int ID
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(8)]
			get;
		}
		/// <summary>
		///  The database handle of the object <p/>
		/// </summary>
		[DispId(54)]
		string Handle
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(54)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(54)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		/// <summary>
		/// The id matches Update on vdText. Both types answer to the same number for this call.
		/// </summary>
		[DispId(12)]
		void Update();

		[DispId(13)]
		void Erase();

		/// <summary>
		/// As on vdText, the copy comes back typed as vdPrimary. It must be cast before any
		/// textstyle member is used on it.
		/// </summary>
		[DispId(14)]
		[return: MarshalAs(UnmanagedType.Interface)]
		vdPrimary Copy();

		/// <summary>
		///  Extended properties of the object <p/>
		/// </summary>
		[DispId(100)]
		vdXProperties XProperties
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(100)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		/// <summary>
		///  Returns true if the object has been deleted - but not yet erased from memory. <p/>
		/// </summary>
		[DispId(4096)]
		bool Deleted
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(4096)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(4096)]
			[param: In]
			set;
		}
		/// <summary>
		///  Object textstyle Fontfile name <p/>
		/// </summary>
		[DispId(15)]
		string FontFile
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(15)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(15)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Name of the textstyle <p/>
		/// </summary>
		[DispId(16)]
		string StyleName
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(16)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(16)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Text height <p/>
		/// </summary>
		[DispId(17)]
		double Height
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(17)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(17)]
			[param: In]
			set;
		}
		/// <summary>
		///  Extra information of the textstyle <p/>
		/// </summary>
		[DispId(19)]
		short Extra
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(19)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(19)]
			[param: In]
			set;
		}
		/// <summary>
		///  Object textstyle Bigfontfile name <p/>
		/// </summary>
		[DispId(3781)]
		string BigFontFile
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3781)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3781)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		/// <summary>
		///  Textstyle flags <p/>
		/// </summary>
		[DispId(3782)]
		VdConstTextstyleFlag flag
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3782)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3782)]
			[param: In]
			set;
		}
		/// <summary>
		///  Full name of the font <p/>
		/// </summary>
		[DispId(5086)]
		string FontFullName
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(5086)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}
		/// <summary>
		///  Type name of the object <p/>
		/// </summary>
		[DispId(6017)]
		string ObjectType
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(6017)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}
		/// <summary>
		///  Width factor of the textstyle <p/>
		/// </summary>
		[DispId(3783)]
		double WidthFactor
		{
			/// <summary>
			///  Getter
			/// </summary>
			[DispId(3783)]
			get;
			/// <summary>
			/// Setter
			/// </summary>
			[DispId(3783)]
			[param: In]
			set;
		}

	}
	#endregion // vdTextstyle Interface
}

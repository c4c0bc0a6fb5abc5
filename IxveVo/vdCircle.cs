namespace IxveVo
{
	using System;
	using System.Runtime.InteropServices;
	
	/// <summary>
	/// This interface should be used to access vdCircle objects from FenbeRel.Net in COM environment.
	/// </summary>
	[Guid("38A7D12B-D3E1-43A9-95FA-7BAC7BA77283")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComVisible(true)]
	public interface vdCircle
	{
		/// <summary>
		/// Gets the COM wrapper object
		/// </summary>
		[DispId(6010)]
		object WrapperObject {[DispId(6010)][return: MarshalAs(UnmanagedType.IDispatch)]  get;}
			
		/// <summary>
		/// Gets the pointer to the Entity created in unmanaged FenbeRel.Net
		/// </summary>
		[DispId(5000)]
		int objectptr {[TypeLibFunc(TypeLibFuncFlags.FHidden)] [DispId(5000)]  get;}
			

		/// <summary>
		/// Gets or sets the Label of this circle entity.
		/// </summary>
		[DispId(1)]
		string Label {[DispId(1)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(1)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			
		/// <summary>
		/// Gets the type of this object as a string
		/// </summary>
		[DispId(7)]
		string Type {[DispId(7)][return: MarshalAs(UnmanagedType.BStr)]  get;}
			
		/// <summary>
		/// Gets the ID of this entity.
		/// </summary>
		[DispId(8)]
		int ID {[DispId(8)]  get;}
			
		/// <summary>
		/// Gets or sets the handle of this entity.
		/// </summary>
		[DispId(54)]
		string Handle {[DispId(54)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(54)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			

		/// <summary>
		/// Forces to update this entity on the active document.
		/// </summary>
		[DispId(12)]
		void Update();
			
		/// <summary>
		/// Removes this object from the active document.
		/// </summary>
		[DispId(13)]
		void Erase();
			
		/// <summary>
		/// Making an exact copy of the current the entity.
		/// </summary>
		/// <returns>vdPrimary</returns>
		[DispId(14)]
		[return:MarshalAs(UnmanagedType.Interface)]
		vdPrimary Copy();
			
		/// <summary>
		/// Gets the XProperties collection for this entity
		/// </summary>
		[DispId(100)]
		vdXProperties XProperties {[DispId(100)][return: MarshalAs(UnmanagedType.Interface)]  get;}
			
		/// <summary>
		/// Gets or sets the Deleted property for this entity.
		/// </summary>
		[DispId(4096)]
		bool Deleted {[DispId(4096)]  get;[DispId(4096)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the Layer name where this entity is drawn.
		/// </summary>
		[DispId(2)]
		string LayerName {[DispId(2)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(2)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			
		/// <summary>
		/// Gets or sets the Highlight mode for this entity.
		/// </summary>
		[DispId(3)]
		VdConstHighLight HighLight {[DispId(3)]  get;[DispId(3)][param:In]  set; }
			
		/// <summary>
		/// Gets the pen or draw color for this entity.
		/// </summary>
		[DispId(4)]
		vdColor PenColor {[DispId(4)][return: MarshalAs(UnmanagedType.Interface)]  get;}
			
		/// <summary>
		/// Gets or sets the current Pen Style used to draw this entity.
		/// </summary>
		[DispId(5)]
		VdConstPen PenStyle {[DispId(5)]  get;[DispId(5)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the current line width of this entity.
		/// </summary>
		[DispId(6)]
		double PenWidth {[DispId(6)]  get;[DispId(6)][param:In]  set; }
			
		/// <summary>
		/// Indicates the visibility of this entity on the screen.
		/// </summary>
		[DispId(9)]
		bool VisibleOnScreen {[DispId(9)]  get;}
			
		/// <summary>
		/// Indicates the visibility of this entity
		/// </summary>
		/// <returns>bool</returns>
		[DispId(10)]
		bool Visible {[DispId(10)]  get;}
			
		/// <summary>
		/// Invalidates this entity on the active document.
		/// </summary>
		[DispId(11)]
		void Invalidate();
			
		/// <summary>
		/// Gets the bounding box of this entity.
		/// </summary>
		/// <returns>SafeArray(Double,1,4)</returns>
		[DispId(15)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetBoundingBox();
			
		/// <summary>
		/// Rigidly moves this entity from a base point to a destination point in the WCS.
		/// </summary>
		[DispId(16)]
		void Move([In, MarshalAs(UnmanagedType.Struct)] object FromPoint,[In, MarshalAs(UnmanagedType.Struct)] object ToPoint);
			
		/// <summary>
		/// Rotates this entity around a base point by a given angle.
		/// </summary>
		[DispId(17)]
		void Rotate([In, MarshalAs(UnmanagedType.Struct)] object BasePoint,[In] double RotAngle);
			
		/// <summary>
		/// Scales the entity about a base point.
		/// </summary>
		[DispId(18)]
		void Scale([In, MarshalAs(UnmanagedType.Struct)] object BasePoint,[In] double ScaleFactor);
			
		/// <summary>
		/// Finds points of intersection of this entity with another entity.
		/// </summary>
		/// <returns>SafeArray(Double,1,4)</returns>
		/// <param name="pEntity">vdFigure</param>
		/// <param name="intersectOption">VdConstInters</param>
		[DispId(19)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object IntersectWith([In, MarshalAs(UnmanagedType.Interface)] vdFigure pEntity,[In] VdConstInters intersectOption);
			
		/// <summary>
		/// Breaks this entity in two entities.
		/// </summary>
		/// <returns>bool</returns>
		/// <param name="p1">SafeArray(Double,1,4)</param>
		/// <param name="p2">SafeArray(Double,1,4)</param>
		/// <param name="thisEntity">vdFigure</param>
		/// <param name="newEntity">vdFigure</param>
		[DispId(4031)]
		bool Break([In, MarshalAs(UnmanagedType.Struct)] object p1,[In, MarshalAs(UnmanagedType.Struct)] object p2,[In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity,[In, Out, MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);
			
		/// <summary>
		/// Scales the entity about a base point.
		/// </summary>
		[DispId(120)]
		void ScaleEntity([In, MarshalAs(UnmanagedType.Struct)] object BasePoint,[In] double ScaleFactor);
			
		/// <summary>
		/// Gets or sets the property to show or hide the grip points of this entity.
		/// </summary>
		[DispId(50)]
		bool ShowGrips {[DispId(50)]  get;[DispId(50)][param:In]  set; }
			
		/// <summary>
		/// Gets the Grip Points of this entity in the WCS.
		/// </summary>
		/// <returns>SafeArray(Double,2)</returns>
		[DispId(51)]
		object Grips {[DispId(51)][return: MarshalAs(UnmanagedType.Struct)]  get;}
			
		/// <summary>
		/// Forces the redrawning of the Grip Points of this entity on the active document.
		/// </summary>
		[DispId(52)]
		void DrawGrips();
			
		/// <summary>
		/// Moves the grip points of this entity.
		/// </summary>
		[DispId(53)]
		void MoveGripPointsAt([In, MarshalAs(UnmanagedType.Struct)] object Indexes,[In] double dx,[In] double dy,[In] double dz = 0d);
			

		/// <summary>
		/// Gets or sets the thickness of this entity.
		/// </summary>
		[DispId(55)]
		double Thickness {[DispId(55)]  get;[DispId(55)][param:In]  set; }
			
		/// <summary>
		/// Gets the calculated area of this entity.
		/// </summary>
		[DispId(56)]
		double Area {[DispId(56)]  get;}
			
		/// <summary>
		/// Gets the calculated length of this entity.
		/// </summary>
		[DispId(57)]
		double Length {[DispId(57)]  get;}
			
		/// <summary>
		/// Gets or sets the URL link of this entity.
		/// </summary>
		[DispId(58)]
		string URL {[DispId(58)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(58)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			
		/// <summary>
		/// Gets or sets the text that will show up as a ToolTip of this entity.
		/// </summary>
		[DispId(59)]
		string ToolTip {[DispId(59)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(59)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			
		/// <summary>
		/// Gets the reference to the layer of this entity.
		/// </summary>
		[DispId(60)]
		vdLayer LayerEntity {[DispId(60)][return: MarshalAs(UnmanagedType.Interface)]  get;}
			
		/// <summary>
		/// Explodes this entity into simple entities.
		/// </summary>
		/// <returns>Array</returns>
		[DispId(4030)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object Explode([In]bool KeepEntity = false);
			

		/// <summary>
		/// Gets or sets the current line type scale used to draw this entity.
		/// </summary>
		[DispId(1000)]
		double LineTypeScale {[DispId(1000)]  get;[DispId(1000)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the current line weight of this entity.
		/// </summary>
		[DispId(1001)]
		VdConstLineWeight LineWeight {[DispId(1001)]  get;[DispId(1001)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the current Extrusion Vector of this entity.
		/// </summary>
		[DispId(340)]
		object ExtrusionVector {[DispId(340)][return: MarshalAs(UnmanagedType.Struct)]  get;[DispId(340)][param:In][param: MarshalAs(UnmanagedType.Struct)]  set; }
			
		/// <summary>
		/// Transforms this entity by a matrix(vdMatrix).
		/// </summary>
		[DispId(341)]
		void Transformby([In,MarshalAs(UnmanagedType.Interface)]vdmatrix mat);
			
		/// <summary>
		/// Returns samples of this entity in certain number of segmnets per curve
		/// </summary>
		[DispId(5007)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetSamplePoints([In]int CurveResolution,[In] double PixelSize);
			
		/// <summary>
		/// Exports meshing data to an efficient format for drawing
		/// </summary>
		/// <returns>vdPolyface_Intf</returns>
		/// <param name="numCurveSegmnets">Int32</param>
		[DispId(5105)]
		[return: MarshalAs(UnmanagedType.Interface)]
		vdPolyface GetPolyFace([In]int numCurveSegmnets);
			

		/// <summary>
		/// Gets or sets the centerpoint of this entity.
		/// </summary>
		[DispId(20)]
		object CenterPoint {[DispId(20)][return: MarshalAs(UnmanagedType.Struct)]  get;[DispId(20)][param:In][param: MarshalAs(UnmanagedType.Struct)]  set; }
			
		/// <summary>
		/// Gets or sets the radius of this entity.
		/// </summary>
		[DispId(21)]
		double Radius {[DispId(21)]  get;[DispId(21)][param:In]  set; }
			
		/// <summary>
		/// Gets the vdColor object of this entity used as area/volume fill's background color into its block definition.
		/// </summary>
		[DispId(5047)]
		vdColor FillBkColor {[DispId(5047)][return: MarshalAs(UnmanagedType.Interface)]  get;}
			
		/// <summary>
		/// Gets the vdColor object of this entity used as area/volume fill color into its block definition.
		/// </summary>
		[DispId(5048)]
		vdColor FillColor {[DispId(5048)][return: MarshalAs(UnmanagedType.Interface)]  get;}
			

		/// <summary>
		/// Gets or sets the fill mode of this entity.
		/// </summary>
		[DispId(5045)]
		VdConstFill FillMode {[DispId(5045)]  get;[DispId(5045)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the hatch block name of the hatch pattern used to fill this entith.
		/// </summary>
		[DispId(5046)]
		string hatchBlock {[DispId(5046)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(5046)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			
		/// <summary>
		/// Gets or sets the scale of the hatch pattern used as fill (PATTERN MODE).
		/// </summary>
		[DispId(26)]
		double hatchScale {[DispId(26)]  get;[DispId(26)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the angle of the hatch pattern used as fill (PATTERN MODE).
		/// </summary>
		[DispId(1002)]
		double hatchAngle {[DispId(1002)]  get;[DispId(1002)][param:In]  set; }
			
		/// <summary>
		/// Sets the hatch properties as fill as your own hatch pattern definition..
		/// </summary>
		[DispId(5074)]
		void SetHatchPattern([In, MarshalAs(UnmanagedType.Interface)] vdHatchPattern pattern);
			
		/// <summary>
		/// Gets the hatch pattern definition used as fill of this entity
		/// </summary>
		/// <returns>HatchPattern_Intf</returns>
		[DispId(5075)]
		[return: MarshalAs(UnmanagedType.Interface)]
		vdHatchPattern GetHatchPattern();
			

		/// <summary>
		/// Gets or sets the ShowBoundary property
		/// </summary>
		[DispId(5109)]
		bool ShowBoundary {[DispId(5109)]  get;[DispId(5109)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets DrawPatternMethod2 property
		/// </summary>
		[DispId(5112)]
		bool DrawPatternMethod2 {[DispId(5112)]  get;[DispId(5112)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the SolidFillTransparency property
		/// </summary>
		[DispId(5114)]
		int SolidFillTransparency {[DispId(5114)]  get;[DispId(5114)][param:In]  set; }
			
		/// <summary>
		/// Returns the object type as string of this entity.
		/// </summary>
		/// <returns>String</returns>
		[DispId(6017)]
		string ObjectType {[DispId(6017)][return: MarshalAs(UnmanagedType.BStr)]  get;}
			
	}
}

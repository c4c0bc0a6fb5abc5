namespace IxveVo
{
	using System;
	using System.Runtime.InteropServices;

	/// <summary>
	/// Represents a mivitro class in unmanaged dll.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.Guid("3E2C115D-A904-4D86-B2BD-E72A7DBD25EA")]
	public interface vdPolyline
	{
		/// <summary>
		/// Gets the wrapperobject (usually the default interface of the parent object).
		/// </summary>
		[System.Runtime.InteropServices.DispId(6010)]
		object WrapperObject { [System.Runtime.InteropServices.DispId(6010)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] get; }
		/// <summary>
		/// Returns the c++ pointer of the class. Mainly used in callbacks for class pointer.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5000)]
		int objectptr { [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)] [System.Runtime.InteropServices.DispId(5000)] get; }
		/// <summary>
		/// Returns the label.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1)]
		string Label { [System.Runtime.InteropServices.DispId(1)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(1)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Returns the type of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(7)]
		string Type { [System.Runtime.InteropServices.DispId(7)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; }
		/// <summary>
		/// Returns the id of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(8)]
		int ID { [System.Runtime.InteropServices.DispId(8)] get; }
		/// <summary>
		/// Returns or sets the handle of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(54)]
		string Handle { [System.Runtime.InteropServices.DispId(54)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(54)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Updates the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(12)]
		void Update();
		/// <summary>
		/// Erase the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(13)]
		void Erase();
		/// <summary>
		/// Copy the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(14)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		vdPrimary Copy();
		/// <summary>
		/// Returns the collection that contains the XProperties of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(100)]
		vdXProperties XProperties { [System.Runtime.InteropServices.DispId(100)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
		/// <summary>
		/// Gets or sets the property that defined the entity delete or undelete.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4096)]
		bool Deleted { [System.Runtime.InteropServices.DispId(4096)] get; [System.Runtime.InteropServices.DispId(4096)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns or sets the name of the layer.
		/// </summary>
		[System.Runtime.InteropServices.DispId(2)]
		string LayerName { [System.Runtime.InteropServices.DispId(2)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(2)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Returns or sets a value that indicate if the entity is high lighted or selected.
		/// </summary>
		[System.Runtime.InteropServices.DispId(3)]
		IxveVo.VdConstHighLight HighLight { [System.Runtime.InteropServices.DispId(3)] get; [System.Runtime.InteropServices.DispId(3)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Gets a vdColor object that indicate the pen color of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4)]
		IxveVo.vdColor PenColor { [System.Runtime.InteropServices.DispId(4)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
		/// <summary>
		/// Returns or sets a value that indicates the pen style of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5)]
		IxveVo.VdConstPen PenStyle { [System.Runtime.InteropServices.DispId(5)] get; [System.Runtime.InteropServices.DispId(5)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// returns or sets a value that indicates the pen width of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6)]
		double PenWidth { [System.Runtime.InteropServices.DispId(6)] get; [System.Runtime.InteropServices.DispId(6)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns a bolean value that indicate if the entity is visible on the screen.
		/// </summary>
		[System.Runtime.InteropServices.DispId(9)]
		bool VisibleOnScreen { [System.Runtime.InteropServices.DispId(9)] get; }
		/// <summary>
		/// Returns a boolean value that indicate if the entity is visible on the layer. Returns false if the layer of the entity is offor frozen
		/// </summary>
		[System.Runtime.InteropServices.DispId(10)]
		bool Visible { [System.Runtime.InteropServices.DispId(10)] get; }
		/// <summary>
		/// Invalidates the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(11)]
		void Invalidate();
		/// <summary>
		/// Gets the bounding box of the entity as array(4) in the structure double(0 To 3, 0 To 2).
		/// </summary>
		[System.Runtime.InteropServices.DispId(15)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		object GetBoundingBox();
		/// <summary>
		/// Moves the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(16)]
		void Move([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object FromPoint, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object ToPoint);
		/// <summary>
		/// Rotates the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(17)]
		void Rotate([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BasePoint, [System.Runtime.InteropServices.In] double RotAngle);
		/// <summary>
		/// Scales the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(18)]
		void Scale([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BasePoint, [System.Runtime.InteropServices.In] double ScaleFactor);
		/// <summary>
		/// Get  the Interssection points with another entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(19)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		object IntersectWith([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] IxveVo.vdFigure pEntity, [System.Runtime.InteropServices.In] IxveVo.VdConstInters intersectOption);
		/// <summary>
		/// Breaks the entity (this entity will be broken from starting point to the ending point) The object should be added to the entities.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4031)]
		bool Break([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object p1, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object p2, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref IxveVo.vdFigure thisEntity, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref IxveVo.vdFigure newEntity);
		/// <summary>
		/// Scales the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(120)]
		void ScaleEntity([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BasePoint, [System.Runtime.InteropServices.In] double ScaleFactor);
		/// <summary>
		/// Gets or sets the property that defines the Gripes are visible.
		/// </summary>
		[System.Runtime.InteropServices.DispId(50)]
		bool ShowGrips { [System.Runtime.InteropServices.DispId(50)] get; [System.Runtime.InteropServices.DispId(50)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns the Grip points.
		/// </summary>
		[System.Runtime.InteropServices.DispId(51)]
		object Grips { [System.Runtime.InteropServices.DispId(51)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] get; }
		/// <summary>
		/// The function draws the grips points.
		/// </summary>
		[System.Runtime.InteropServices.DispId(52)]
		void DrawGrips();
		/// <summary>
		/// Moves the Grip points.
		/// </summary>
		[System.Runtime.InteropServices.DispId(53)]
		void MoveGripPointsAt([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Indexes, [System.Runtime.InteropServices.In] double dx, [System.Runtime.InteropServices.In] double dy, [System.Runtime.InteropServices.In] double dz = 0);
		/// <summary>
		/// Returns or sets a value that indicates the thickness of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(55)]
		double Thickness { [System.Runtime.InteropServices.DispId(55)] get; [System.Runtime.InteropServices.DispId(55)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns the area of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(56)]
		double Area { [System.Runtime.InteropServices.DispId(56)] get; }
		/// <summary>
		/// Returns the length of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(57)]
		double Length { [System.Runtime.InteropServices.DispId(57)] get; }
		/// <summary>
		/// Returns or sets the URL data of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(58)]
		string URL { [System.Runtime.InteropServices.DispId(58)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(58)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Gets/Sets the tool tip shown for this entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(59)]
		string ToolTip { [System.Runtime.InteropServices.DispId(59)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(59)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Returns the layer of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(60)]
		IxveVo.vdLayer LayerEntity { [System.Runtime.InteropServices.DispId(60)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
		/// <summary>
		/// Explodes the entity, and returns the all the primative entities inside the entity as array of vdFigures. (For hatches, returns the edges of the poly instead of the hatched lines. See poly.GetHatchPoints for hatching lines)
		/// </summary>
		[System.Runtime.InteropServices.DispId(4030)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		object Explode([System.Runtime.InteropServices.In] bool KeepEntity = false);
		/// <summary>
		/// Returns or sets a value that indicates the line Type scale of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1000)]
		double LineTypeScale { [System.Runtime.InteropServices.DispId(1000)] get; [System.Runtime.InteropServices.DispId(1000)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns or sets a value that indicates the line weight of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1001)]
		IxveVo.VdConstLineWeight LineWeight { [System.Runtime.InteropServices.DispId(1001)] get; [System.Runtime.InteropServices.DispId(1001)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns or sets the entity normal.
		/// </summary>
		[System.Runtime.InteropServices.DispId(340)]
		object ExtrusionVector { [System.Runtime.InteropServices.DispId(340)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] get; [System.Runtime.InteropServices.DispId(340)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] set; }
		/// <summary>
		/// Transforms the entity by vdmatrix object.
		/// </summary>
		[System.Runtime.InteropServices.DispId(341)]
		void Transformby([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] vdmatrix mat);
		/// <summary>
		/// Returns the points of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5007)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		object GetSamplePoints([System.Runtime.InteropServices.In] int CurveResolution, [System.Runtime.InteropServices.In] double PixelSize);
		/// <summary>
		/// Gets a vdPolyface object for a 3D Mesh.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5105)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		IxveVo.vdPolyface GetPolyFace([System.Runtime.InteropServices.In] int numCurveSegmnets);
		/// <summary>
		/// Returns a vdColor object that indicates the back fill color of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5047)]
		IxveVo.vdColor FillBkColor { [System.Runtime.InteropServices.DispId(5047)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
		/// <summary>
		/// Gets a vdColor object that indicates the fill color of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5048)]
		IxveVo.vdColor FillColor { [System.Runtime.InteropServices.DispId(5048)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
		/// <summary>
		/// Returns or sets a value that indicates the fill mode of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5045)]
		IxveVo.VdConstFill FillMode { [System.Runtime.InteropServices.DispId(5045)] get; [System.Runtime.InteropServices.DispId(5045)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns or sets the vertex list of the polyline. VertexList(VertexOrderID,CoorinateIndex).
		/// </summary>
		[System.Runtime.InteropServices.DispId(23)]
		object VertexList { [System.Runtime.InteropServices.DispId(23)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] get; [System.Runtime.InteropServices.DispId(23)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] set; }
		/// <summary>
		///  Returns the number of the vertexes in the polyline.
		/// </summary>
		[System.Runtime.InteropServices.DispId(24)]
		int GetNumVerticies();
		/// <summary>
		/// Appends a vertex to vertexlist.
		/// </summary>
		[System.Runtime.InteropServices.DispId(25)]
		bool AppendVertex([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object point);
		/// <summary>
		/// Returns the vertex value at an specific index.
		/// </summary>
		[System.Runtime.InteropServices.DispId(26)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		object GetVertexAt([System.Runtime.InteropServices.In] int VertexNumber);
		/// <summary>
		/// Replaces a vertex at a specific index.
		/// </summary>
		[System.Runtime.InteropServices.DispId(27)]
		bool SetVertexAt([System.Runtime.InteropServices.In] int VertexNumber, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object CoordPoint);
		/// <summary>
		/// Defines bulge real number between the polyline vertex Index and the next point.
		/// </summary>
		[System.Runtime.InteropServices.DispId(28)]
		void SetBulge([System.Runtime.InteropServices.In] int Index, [System.Runtime.InteropServices.In] double Value);
		/// <summary>
		/// Returns bulge between the polyline vertex Index and the next point.
		/// </summary>
		[System.Runtime.InteropServices.DispId(29)]
		double GetBulge([System.Runtime.InteropServices.In] int Index);
		/// <summary>
		/// Returns or sets he pattern name in the case of using vdzfcBlock fill type.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5046)]
		string hatchBlock { [System.Runtime.InteropServices.DispId(5046)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(5046)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Returns or sets the scale of the hatch.
		/// </summary>
		[System.Runtime.InteropServices.DispId(32)]
		double hatchScale { [System.Runtime.InteropServices.DispId(32)] get; [System.Runtime.InteropServices.DispId(32)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Fillets all vertexes in the polyline in a defined radius.
		/// </summary>
		[System.Runtime.InteropServices.DispId(300)]
		void FilletRadius([System.Runtime.InteropServices.In] double Radius);
		/// <summary>
		/// Inserts a vertex at a specific vertes (IndexAfter).
		/// </summary>
		[System.Runtime.InteropServices.DispId(301)]
		void InsertVertex([System.Runtime.InteropServices.In] int IndexAfter, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vertex);
		/// <summary>
		/// Removes an vertex at a specific vertex.
		/// </summary>
		[System.Runtime.InteropServices.DispId(302)]
		void RemoveVertex([System.Runtime.InteropServices.In] int Index);
		/// <summary>
		/// Returns the index of the segment that consists the given point.
		/// </summary>
		[System.Runtime.InteropServices.DispId(303)]
		int SegmentIndexFromPoint([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object point, [System.Runtime.InteropServices.In] double equality);
		/// <summary>
		/// Defines a fillet radius in a specific index.
		/// </summary>
		[System.Runtime.InteropServices.DispId(304)]
		void FilletRadiusAtIndex([System.Runtime.InteropServices.In] double Radius, [System.Runtime.InteropServices.In] int Index);
		/// <summary>
		/// Returns or sets the fit type of the spline.
		/// </summary>
		[System.Runtime.InteropServices.DispId(305)]
		IxveVo.VdConstSplineFlag SPlineFlag { [System.Runtime.InteropServices.DispId(305)] get; [System.Runtime.InteropServices.DispId(305)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns or sets the angle of the hatch.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1002)]
		double hatchAngle { [System.Runtime.InteropServices.DispId(1002)] get; [System.Runtime.InteropServices.DispId(1002)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns the nearest point to polyline.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1003)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		object GetNearestPoint([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object FromPoint);
		/// <summary>
		/// Returns or sets the flags of the polyline.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4035)]
		IxveVo.VdConstPlineFlag flag { [System.Runtime.InteropServices.DispId(4035)] get; [System.Runtime.InteropServices.DispId(4035)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Returns the clockwise.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4032)]
		bool CLOCKWISE { [System.Runtime.InteropServices.DispId(4032)] get; }
		/// <summary>
		/// Reverses the direction of the polyline.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5041)]
		void Reverse();
		/// <summary>
		/// Unions withFigure figure.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4033)]
		bool Union([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] IxveVo.vdFigure withFigure);
		/// <summary>
		/// Gets or sets the bulge list.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5040)]
		object BulgeList { [System.Runtime.InteropServices.DispId(5040)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] get; [System.Runtime.InteropServices.DispId(5040)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] set; }
		/// <summary>
		/// Defines the hatching patter via vdhatchdef.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5074)]
		void SetHatchPattern([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] vdHatchPattern pattern);
		/// <summary>
		/// Return the current hatchpatter (VDHATCHDEF).
		/// </summary>
		[System.Runtime.InteropServices.DispId(5075)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		IxveVo.vdHatchPattern GetHatchPattern();
		/// <summary>
		/// Returns or sets a boolean that indicates the boundaries of hatching drawn.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5109)]
		bool ShowBoundary { [System.Runtime.InteropServices.DispId(5109)] get; [System.Runtime.InteropServices.DispId(5109)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Sets the choice for the faster hatch drawing method. If sets to method 2; no polydash, and no overwriting of a backgrounds.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5112)]
		bool DrawPatternMethod2 { [System.Runtime.InteropServices.DispId(5112)] get; [System.Runtime.InteropServices.DispId(5112)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Gets or sets the solid fill transparency percent.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5114)]
		int SolidFillTransparency { [System.Runtime.InteropServices.DispId(5114)] get; [System.Runtime.InteropServices.DispId(5114)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Gets the objecttype of the entity as a string.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6017)]
		string ObjectType { [System.Runtime.InteropServices.DispId(6017)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; }
		/// <summary>
		/// Gets the boundary points of the hatch at a given point.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6018)]
		bool GetBoundaryPolyFromPoint([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object origin, [System.Runtime.InteropServices.In] double equality);
	}
}

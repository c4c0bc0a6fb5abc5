using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// An interface that represents a vdLine.
/// </summary>
[ComVisible(true)]
[Guid("90052DCC-D584-46A1-88ED-A2FFF7C18666")]
[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
public interface vdLine
{
    /// <summary>
    /// Returns the wrapper object that encapsulate this native object to scripting languages.
    /// </summary>
    [DispId(6010)]
    object WrapperObject { [DispId(6010)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

    /// <summary>
    /// A pointer to the native c++ object.
    /// </summary>
    [DispId(5000)]
    int objectptr { [DispId(5000)] [TypeLibFunc(TypeLibFuncFlags.FHidden)] get; }

    /// <summary>
    /// vdEntity::label: This property holds the label of the entity. In AutoCAD this refers as handle
    ///
    /// Read/Write property.
    /// </summary>
    [DispId(1)]
    string Label { [DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(1)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// vdEntity::Type: Type of Entity
    ///
    /// Read only property.
    /// </summary>
    [DispId(7)]
    string Type { [DispId(7)] [return: MarshalAs(UnmanagedType.BStr)] get; }

    /// <summary>
    /// vdEntity::ID: ObjectID of Entity
    ///
    /// Read only property.
    /// </summary>
    [DispId(8)]
    int ID { [DispId(8)] get; }

    /// <summary>
    /// vdEntity::Handle: Handle of Entity.
    ///
    /// Read/Write property.
    /// </summary>
    [DispId(54)]
    string Handle { [DispId(54)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(54)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// vdEntity.Update: updates the entity geometry
    /// </summary>
    [DispId(12)]
    void Update();

    /// <summary>
    /// vdEntity.Erase: Deletes the entity
    /// </summary>
    [DispId(13)]
    void Erase();

    /// <summary>
    /// vdEntity::Copy: makes a copy of this object.
    /// </summary>
    [DispId(14)]
    [return: MarshalAs(UnmanagedType.Interface)]
    vdPrimary Copy();

    /// <summary>
    /// Entity Extended attached Data
    ///
    /// Read only property.
    /// </summary>
    [DispId(100)]
    vdXProperties XProperties { [DispId(100)] [return: MarshalAs(UnmanagedType.Interface)] get; }

    /// <summary>
    /// vdEntity::Deleted: determines if the entity has been erased and waits to be purged.
    ///
    /// Read/write property.
    /// </summary>
    [DispId(4096)]
    bool Deleted { [DispId(4096)] get; [DispId(4096)] [param: In] set; }

    /// <summary>
    /// vdEntity::LayerName: owner layer .
    ///
    /// Read/write property.
    /// </summary>
    [DispId(2)]
    string LayerName { [DispId(2)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(2)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// Highlights an Entity if Set to True OR Resets and Draws Normally
    /// </summary>
    [DispId(3)]
    VdConstHighLight HighLight { [DispId(3)] get; [DispId(3)] [param: In] set; }

    /// <summary>
    /// vdEntity::PenColor
    ///
    /// Read only property.
    /// </summary>
    [DispId(4)]
    vdColor PenColor { [DispId(4)] [return: MarshalAs(UnmanagedType.Interface)] get; }

    /// <summary>
    /// vdEntity::PenStyle: Pen style of Entity
    ///
    /// Read/write property
    /// </summary>
    [DispId(5)]
    VdConstPen PenStyle { [DispId(5)] get; [DispId(5)] [param: In] set; }

    /// <summary>
    /// vdEntity::SetPenWidth: Pen Width of Entity
    ///
    /// Read/write property.
    /// </summary>
    [DispId(6)]
    double PenWidth { [DispId(6)] get; [DispId(6)] [param: In] set; }

    /// <summary>
    /// vdEntity::VisibleOnScreen:determines if the entity is visible by some camera attached to some viewport
    ///
    /// Read only property.
    /// </summary>
    [DispId(9)]
    bool VisibleOnScreen { [DispId(9)] get; }

    /// <summary>
    /// vdEntity::Visible:determines if the entity is visible
    ///
    /// Read only property.
    /// </summary>
    [DispId(10)]
    bool Visible { [DispId(10)] get; }

    /// <summary>
    /// vdEntity::Invalidate: invalidates the entity geometry and forces it to be redrawn
    /// </summary>
    [DispId(11)]
    void Invalidate();

    /// <summary>
    /// vdEntity::GetBoundingBox :returns the entity bounding box
    ///
    /// </summary>
    /// <remarks>Get BoundingBox of Entity and Return</remarks>
    [DispId(15)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object GetBoundingBox();

    /// <summary>
    /// vdEntity::Move: Moves the vdEntity from one point to another
    /// </summary>
    [DispId(16)]
    void Move([In][MarshalAs(UnmanagedType.Struct)] object FromPoint, [In][MarshalAs(UnmanagedType.Struct)] object ToPoint);

    /// <summary>
    /// vdEntity::rotate: Rotate the vdEntity using 3D rotation matrix
    /// </summary>
    [DispId(17)]
    void Rotate([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double RotAngle);

    /// <summary>
    /// vdEntity::Scale:Scales the vdEntity using 3D scaling matrix
    /// </summary>
    [DispId(18)]
    void Scale([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

    /// <summary>
    /// vdEntity::IntersectWith: Computes interesection of this vdEntity with other entity
    /// </summary>
    [DispId(19)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object IntersectWith([In][MarshalAs(UnmanagedType.Interface)] vdFigure pEntity, [In] VdConstInters intersectOption);

    /// <summary>
    /// vdEntity::Break: Breaks this vdEntity into two vdEntities at fromPoint and toPoint
    /// </summary>
    [DispId(4031)]
    bool Break([In][MarshalAs(UnmanagedType.Struct)] object p1, [In][MarshalAs(UnmanagedType.Struct)] object p2, [In][Out][MarshalAs(UnmanagedType.Interface)] ref vdFigure thisEntity, [In][Out][MarshalAs(UnmanagedType.Interface)] ref vdFigure newEntity);

    /// <summary>
    /// Scales the by factor.
    /// </summary>
    /// <param name="BasePoint">The base point.</param>
    /// <param name="ScaleFactor">The scale factor.</param>
    [DispId(120)]
    void ScaleEntity([In][MarshalAs(UnmanagedType.Struct)] object BasePoint, [In] double ScaleFactor);

    /// <summary>
    /// vdEntity.ShowGrips: Show or hide Entity Grips
    ///
    /// Read/Write Property
    /// </summary>
    [DispId(50)]
    bool ShowGrips { [DispId(50)] get; [DispId(50)] [param: In] set; }

    /// <summary>
    /// vdEntity.Grips: Returns Array OF drEEGrip Objects
    ///
    /// Read only property.
    ///
    /// vdEntity::getGripPoints returns the array of object containing one grip
    /// object for every vertex on the entity.
    /// </summary>
    [DispId(51)]
    object Grips { [DispId(51)] [return: MarshalAs(UnmanagedType.Struct)] get; }

    /// <summary>
    /// vdEntity.DrawGrips: Draws Entity Grip Points on the Entity
    /// </summary>
    [DispId(52)]
    void DrawGrips();

    /// <summary>
    /// Moves the grip points at.
    /// </summary>
    /// <param name="Indexes">The indexes of the grip points to be
    /// moved.</param>
    /// <param name="dx">The delta in X</param>
    /// <param name="dy">The delta in y</param>
    /// <param name="dz">The delta in Z (optional).</param>
    /// <remarks>vdEntity::moveGripPointsAt: moves the specified grip points by a delta.</remarks>
    [DispId(53)]
    void MoveGripPointsAt([In][MarshalAs(UnmanagedType.Struct)] object Indexes, [In] double dx, [In] double dy, [In] double dz = 0.0);

    /// <summary>
    /// vdEntity.thickens: Thicken Entity in Z Direction
    /// </summary>
    [DispId(55)]
    double Thickness { [DispId(55)] get; [DispId(55)] [param: In] set; }


    /// <summary>
    /// vdEntity.area:Returns the Area of the Entity
    ///
    /// Read only Property
    /// </summary>
    [DispId(56)]
    double Area { [DispId(56)] get; }


    /// <summary>
    /// vdEntity.length: Returns the length of the vdEntity.
    ///
    /// Read Only Property
    /// </summary>
    [DispId(57)]
    double Length { [DispId(57)] get; }

    /// <summary>
    /// vdEntity.URL
    ///
    /// Read/write property.
    /// </summary>
    [DispId(58)]
    string URL { [DispId(58)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(58)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// vdEntity::tooltip: Sets hyper link tooltip for helping the user.
    ///
    /// Read/write property.
    /// </summary>
    [DispId(59)]
    string ToolTip { [DispId(59)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(59)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// vdEntity.layerEntity()
    ///
    /// Read only Property
    /// </summary>
    [DispId(60)]
    vdLayer LayerEntity { [DispId(60)] [return: MarshalAs(UnmanagedType.Interface)] get; }

    /// <summary>
    /// vdEntity:Explode: Explodes a block into more primary entities.
    /// vdEntity.Explode: Explodes a block into more primary entities.
    /// </summary>
    [DispId(4030)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object Explode([In] bool KeepEntity = false);

    /// <summary>
    /// vdEntity::LineTypeScale: Sets and Gets the Line Type Scale of Entity
    ///
    /// Read/write property.
    /// </summary>
    [DispId(1000)]
    double LineTypeScale { [DispId(1000)] get; [DispId(1000)] [param: In] set; }

    /// <summary>
    /// vdEntity::LineWeight: Gets and Sets the Thickness of Line
    ///
    /// Read/write property.
    /// </summary>
    [DispId(1001)]
    VdConstLineWeight LineWeight { [DispId(1001)] get; [DispId(1001)] [param: In] set; }


    /// <summary>
    /// vdEntity.extrusionvector: Get or Set Extrusion Dir Vector
    /// </summary>
    [DispId(340)]
    object ExtrusionVector { [DispId(340)] [return: MarshalAs(UnmanagedType.Struct)] get; [DispId(340)] [param: In] [param: MarshalAs(UnmanagedType.Struct)] set; }

    /// <summary>
    /// vdEntity.transformby method transforms the entity using the matrix
    ///
    /// </summary>
    [DispId(341)]
    void Transformby([In][MarshalAs(UnmanagedType.Interface)] vdmatrix mat);

    /// <summary>
    /// Get the entity Sample Points (x,y,z) for number of the vertices in the DWG Entity
    /// </summary>
    [DispId(5007)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object GetSamplePoints([In] int CurveResolution, [In] double PixelSize);

    /// <summary>
    /// DispId 5105 is the name that late-bound scripting clients bind to, so it must not be
    /// renumbered. Because the interface is dual, early-bound clients call through vtable slots in
    /// declaration order. Inserting, removing or reordering members above this one moves every
    /// later slot and breaks compiled clients, even when the DispIds stay the same. The returned
    /// polyface is marshalled as an interface pointer, so a script receives an object it can call
    /// directly, not a variant array. numCurveSegmnets sets how many segments curved parts are
    /// split into when they are turned into faces. A straight line has no curved part to split.
    /// </summary>
    [DispId(5105)]
    [return: MarshalAs(UnmanagedType.Interface)]
    vdPolyface GetPolyFace([In] int numCurveSegmnets);

    /// <summary>
    /// Gets or sets the start point.
    /// </summary>
    /// <value>The start point.</value>
    /// <remarks>
    /// vdEntity StartPoint/EndPoint:
    ///
    /// Gets and Sets the Start Point of vdEntity.
    /// These properties are mainly useful when dealing with
    /// lines, arc, circle, polylines , xlines etc. It returns
    /// the XYZ co-ordinate as an array just like the draw Point
    /// in vdDMgr.
    /// Read/Write property.
    /// </remarks>
    [DispId(20)]
    object StartPoint { [DispId(20)] [return: MarshalAs(UnmanagedType.Struct)] get; [DispId(20)] [param: In] [param: MarshalAs(UnmanagedType.Struct)] set; }

    /// <summary>
    /// Gets or sets the end point.
    /// </summary>
    /// <value>The end point.</value>
    /// <remarks>See <see cref="StartPoint"/>.</remarks>
    /// <overloads>
    /// vdEntity StartPoint/EndPoint:
    ///
    /// Gets and Sets the End Point of vdEntity.
    /// These properties are mostly useful when dealing with
    /// lines, arc, circle, polylines , xlines etc. It returns
    /// the XYZ co-ordinate as an array just like the draw Polyline
    /// in vdDMgr.
    /// Read/Write property.
    /// </overloads>
    [DispId(21)]
    object EndPoint { [DispId(21)] [return: MarshalAs(UnmanagedType.Struct)] get; [DispId(21)] [param: In] [param: MarshalAs(UnmanagedType.Struct)] set; }

    /// <summary>
    /// vdEntity.ObjectType: returns the name of the object type.
    ///
    /// Read only property.
    /// </summary>
    [DispId(6017)]
    string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)] get; }
}

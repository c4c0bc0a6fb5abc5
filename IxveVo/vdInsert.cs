/*
 * Exposes an inserted block to COM clients. It offers the insert's own placement data (insertion
 * point, X, Y and Z scale, rotation, block name and transform matrix), indexed and enumerated
 * access to its vdAttrib objects, and attribute lookup by tag, followed by the members that
 * vdFigure declares. The interface does not derive from vdFigure, so those members are declared
 * again here, and a dispatch client holding a vdInsert can call them directly.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdInsert: the members its wrapper class cvdInsert offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdInsert
{
    object ExtrusionVector { get; set; }
    /// <summary>
    /// The indexer yields vdAttrib objects. Together with Count and GetEnumerator, it lets a client
    /// walk the attributes of the insert like a collection.
    /// </summary>
    IxveVo.vdAttrib this[int Index] { get; }
    object InsertionPoint { get; set; }
    double Xscale { get; set; }
    double Yscale { get; set; }
    double Rotation { get; set; }
    string BlockName { get; set; }
    int Count { get; }
    int GetNumOfAttributes();
    bool SetAttribValue(string TagString, string ValueString);
    /// <summary>
    /// GetAttribTagItem takes a 16-bit index, unlike the int indexer, so clients must keep index
    /// values within the short range.
    /// </summary>
    string GetAttribTagItem(short Index);
    string GetAttribValue(string TagString);
    double Zscale { get; set; }
    IxveVo.vdmatrix TransformMatrix { get; }
    System.Collections.IEnumerator GetEnumerator();
    object GetDefaultInterface();
    string LayerName { get; set; }
    IxveVo.VdConstHighLight HighLight { get; set; }
    IxveVo.vdColor PenColor { get; }
    IxveVo.VdConstPen PenStyle { get; set; }
    double PenWidth { get; set; }
    bool VisibleOnScreen { get; }
    bool Visible { get; }
    void Invalidate();
    object GetBoundingBox();
    void Move(object FromPoint, object ToPoint);
    void Rotate(object BasePoint, double RotAngle);
    void Scale(object BasePoint, double ScaleFactor);
    object IntersectWith(IxveVo.vdFigure pEntity, IxveVo.VdConstInters intersectOption);
    bool Break(object p1, object p2, ref IxveVo.vdFigure thisEntity, ref IxveVo.vdFigure newEntity);
    void ScaleEntity(object BasePoint, double ScaleFactor);
    bool ShowGrips { get; set; }
    object Grips { get; }
    void DrawGrips();
    void MoveGripPointsAt(object Indexes, double dx, double dy, double dz);
    double Thickness { get; set; }
    double Area { get; }
    double Length { get; }
    string URL { get; set; }
    string ToolTip { get; set; }
    IxveVo.vdLayer LayerEntity { get; }
    object Explode(bool KeepEntity);
    double LineTypeScale { get; set; }
    IxveVo.VdConstLineWeight LineWeight { get; set; }
    void Transformby(IxveVo.vdmatrix mat);
    object GetSamplePoints(int CurveResolution, double PixelSize);
    IxveVo.vdPolyface GetPolyFace(int numCurveSegmnets);
    string Label { get; set; }
    string Type { get; }
    int ID { get; }
    string Handle { get; set; }
    void Update();
    void Erase();
    IxveVo.vdPrimary Copy();
    IxveVo.vdXProperties XProperties { get; }
    bool Deleted { get; set; }
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

/*
 * Declares the dispatch-only contract that COM clients see for a block. It covers moving through
 * the block's figures, adders that create figures inside the block, external-reference controls,
 * and the common members each primary object carries. Points, vertex lists and boxes cross as
 * object variants, so callers pass arrays where a point or list is expected. Because the interface
 * is IDispatch-only, clients bind its members by name at run time, and the wrapper class must
 * implement every member declared here.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdBlock: the members its wrapper class cvdBlock offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdBlock
{
    IxveVo.vdFigure Start { get; }
    IxveVo.vdFigure Last { get; }
    IxveVo.vdFigure Next { get; }
    IxveVo.vdFigure Previous { get; }
    bool SetPosition(IxveVo.vdFigure entity);
    IxveVo.vdFigure this[int Index] { get; }
    object GetBoundingBox();
    string Name { get; set; }
    object origin { get; set; }
    int Count { get; }
    IxveVo.vdPolyline AddPolyLine(object VertexArray);
    IxveVo.vdLine AddLine(object StartPoint, object EndPoint);
    IxveVo.vdArc AddArc(object CenterPoint, double Radius, double StartAngle, double EndAngle);
    IxveVo.vdInsert InsertBlock(object InsertionPoint, string Name, double Xscale, double Yscale, double Rotation);
    IxveVo.vdText AddText(string TextString, object InsertionPoint, double Height);
    IxveVo.vdCircle AddCircle(object CenterPoint, double Radius);
    IxveVo.vdAttrib AddAttrib(bool InVisibleMode, string TagString, string PromptString, string ValueString, object InsPoint, double Height);
    bool AddItem(IxveVo.vdFigure Object);
    bool RemoveItem(IxveVo.vdFigure Object);
    IxveVo.vdEllipse AddEllipse(object CenterPoint, double MajorLength, double MinorLength);
    IxveVo.vdRect AddRect(object InsertionPoint, double Width, double Height);
    IxveVo.vdImage AddImage(string FileName, object InsertionPoint, double Scale);
    IxveVo.vdDimension AddDimAligned(object ExtLine1Point, object ExtLine2Point, object LinePosition);
    IxveVo.vdDimension AddDimRotated(object ExtLine1Point, object ExtLine2Point, object LinePosition, double RotationAngle);
    void ChangeOrder(IxveVo.vdFigure Object, short ToBack);
    IxveVo.vdPoint AddPoint(object point);
    string XrefPath { get; set; }
    IxveVo.VdConstXrefFlag XrefFlag { get; set; }
    IxveVo.vdLayers XrefLayers { get; }
    void XrefReLoad();
    IxveVo.vd3DFace Add3DFace(object VertexList);
    IxveVo.vdPolyface AddPolyFace(object VertexList, object FaceList);
    IxveVo.vdDimension AddDimDiameter(object DefPoint1, object DefPoint2);
    IxveVo.vdDimension AddDimRadial(object CenterPoint, object DefPoint2);
    IxveVo.vdPolyhatch AddPolyHatch();
    IxveVo.vdViewport AddViewPort(object CenterPoint, double Width, double Height);
    IxveVo.vdDimension AddDimAngular(object AngleVertex, object FirstEndPoint, object SecondEndPoint, object LinePosition);
    object RenderToBitmap(int ImageWidth, int ImageHeight);
    IxveVo.vdDocument XrefDocument { get; }
    bool MoveBefore(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj);
    bool MoveAfter(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj);
    void XrefLayerControl();
    /// <summary>
    /// COM interop maps GetEnumerator to the standard enumeration dispatch ID, which lets script
    /// clients walk the block with For Each.
    /// </summary>
    System.Collections.IEnumerator GetEnumerator();
    string SaveToMemoryString(int flag);
    string Label { get; set; }
    string Type { get; }
    int ID { get; }
    string Handle { get; set; }
    void Update();
    void Erase();
    IxveVo.vdPrimary Copy();
    IxveVo.vdXProperties XProperties { get; }
    bool Deleted { get; set; }
    object GetDefaultInterface();
    /// <summary>
    /// The pointer travels as a 32-bit int, so a pointer wider than that cannot be returned whole.
    /// </summary>
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

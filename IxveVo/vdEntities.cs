/*
 * Declares the IDispatch interface that a COM client uses to walk and build a list of vdFigure
 * objects. Generic access through the cursor properties, the indexer, FindName and the enumerator
 * yields vdFigure. Each Add method instead returns the specific interface of what it creates, such
 * as vdLine or vdDimension. Points and point lists travel as object, which COM marshals as
 * VARIANT, so the implementing class decides what they must hold.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdEntities: the members its wrapper class cvdEntities offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdEntities
{
    IxveVo.vdFigure Start { get; }
    IxveVo.vdFigure Last { get; }
    IxveVo.vdFigure Next { get; }
    IxveVo.vdFigure Previous { get; }
    bool SetPosition(IxveVo.vdFigure entity);
    /// <summary>
    /// In the COM type library the C# indexer appears as a parameterised property named Item.
    /// </summary>
    IxveVo.vdFigure this[int Index] { get; }
    int Count { get; }
    IxveVo.vdFigure Add(string Name);
    IxveVo.vdFigure FindName(string Name);
    bool AddItem(IxveVo.vdFigure Object);
    bool RemoveItem(IxveVo.vdFigure Object);
    /// <summary>
    /// ToBack is a 16-bit integer, not a bool, so late-bound clients pass a numeric value here.
    /// </summary>
    void ChangeOrder(IxveVo.vdFigure Object, short ToBack);
    void EraseAll();
    IxveVo.vdPolyline AddPolyLine(object VertexArray);
    IxveVo.vdLine AddLine(object StartPoint, object EndPoint);
    IxveVo.vdArc AddArc(object CenterPoint, double Radius, double StartAngle, double EndAngle);
    IxveVo.vdText AddText(string TextString, object InsertionPoint, double Height);
    IxveVo.vdCircle AddCircle(object CenterPoint, double Radius);
    IxveVo.vdInsert InsertBlock(object InsertionPoint, string Name, double Xscale, double Yscale, double Rotation);
    IxveVo.vdAttrib AddAttrib(bool InVisibleMode, string TagString, string PromptString, string ValueString, object InsPoint, double Height);
    IxveVo.vdEllipse AddEllipse(object CenterPoint, double MajorLength, double MinorLength);
    IxveVo.vdRect AddRect(object InsertionPoint, double Width, double Height);
    IxveVo.vdImage AddImage(string FileName, object InsertionPoint, double Scale);
    IxveVo.vdDimension AddDimAligned(object ExtLine1Point, object ExtLine2Point, object LinePosition);
    IxveVo.vdDimension AddDimRotated(object ExtLine1Point, object ExtLine2Point, object LinePosition, double RotationAngle);
    IxveVo.vdPoint AddPoint(object point);
    IxveVo.vd3DFace Add3DFace(object VertexList);
    IxveVo.vdPolyface AddPolyFace(object VertexList, object FaceList);
    IxveVo.vdDimension AddDimDiameter(object DefPoint1, object DefPoint2);
    IxveVo.vdDimension AddDimRadial(object CenterPoint, object DefPoint2);
    IxveVo.vdPolyhatch AddPolyHatch();
    IxveVo.vdViewport AddViewPort(object CenterPoint, double Width, double Height);
    IxveVo.vdDimension AddDimAngular(object AngleVertex, object FirstEndPoint, object SecondEndPoint, object LinePosition);
    bool MoveBefore(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj);
    bool MoveAfter(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj);
    /// <summary>
    /// A GetEnumerator method that returns IEnumerator is exported with the enumerator DISPID,
    /// which lets For Each loops in automation clients walk the collection.
    /// </summary>
    System.Collections.IEnumerator GetEnumerator();
    int objectptr { get; }
    object WrapperObject { get; }
    string ObjectType { get; }
}

/*
 * Declares the late-bound COM automation surface of a drawing command object. Each member is only
 * a signature, so the implementing class does the actual drawing, editing, selection, view and
 * dialog work. The interface is IDispatch-only, so COM clients reach these members by name at run
 * time. Most parameters are typed object, which lets callers pass VARIANT values such as points,
 * numbers, strings or selection sets.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdCommand: the members its wrapper class cvdCommand offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdCommand
{
    /// <summary>
    /// Cancel and Cancel1 both take no parameters, and nothing in the declaration tells them apart.
    /// Check the implementing class before calling or changing either one.
    /// </summary>
    void Cancel();
    void Cancel1();
    /// <summary>
    /// Loosely typed parameters get no compile-time checking. An implementation must check the type
    /// and shape of what arrives, since a COM client can pass a missing or empty variant.
    /// </summary>
    bool Cmd3DMesh(object Msize, object Nsize, object VertexList);
    bool Cmd3dFace(object VeretxArray);
    bool CmdArc(object CenterPoint, object Radius, object StartAngle, object EndAngle);
    bool CmdArrayPolar(object SelSet, object CenterPoint, object NumOfItems, object FillAngle, object RotateObjects);
    bool CmdArrayRectangular(object SelSet, object NumberofRows, object NumberofColumns, object RowsDist, object ColumnsDist);
    bool CmdBox3d(object InsertionPoint, object Length, object Width, object Height, object RotationAngle);
    bool CmdBreak(object entity, object FirstPoint, object SecondPoint);
    bool CmdCircle(object CenterPoint, object Radius);
    bool CmdClipCopy(object SelectionSet);
    bool CmdClipCut(object SelectionSet);
    bool CmdClipPaste(object InsertionPoint);
    bool CmdCone(object CenterPoint, object BaseRadius, object TopRadius, object Height, object NumSegments);
    bool CmdCopy(object SelSet, object FromPoint, object ToPoint);
    /// <summary>
    /// Unlike most commands here, the dimension type is a strongly typed enum and Rotation is a
    /// plain double. Late-bound clients must supply values that convert to these types.
    /// </summary>
    bool CmdDim(IxveVo.VdConstDimType Type, object DefPoints, object Position, double Rotation);
    bool CmdDimStyleDialog();
    bool CmdEllipse(object CenterPoint, object Axis1Pos, object Axis2Len);
    bool CmdErase(object SelSet);
    bool CmdExplode(object SelSet);
    bool CmdExtend(object BoundEntities, object ObjectToExtend);
    bool CmdFillet(object EntityObject1, object EntityObject2);
    bool CmdImage(string FileName, object InsertionPoint);
    bool CmdInsert(object BlockName, object InsertionPoint, object ScaleX, object ScaleY, object angle);
    bool CmdInsertBlockDialog();
    bool CmdLine(object ParamList);
    bool CmdMakeBlock(object BlockName, object InsertionPoint, object SelectionSet);
    bool CmdMirror(object SelSet, object MirrorLinePoint1, object MirrorLinePoint2, object keepSourceObjects);
    bool CmdMove(object SelSet, object FromPoint, object ToPoint);
    bool CmdOffset(object entity, object dist, object side);
    bool CmdPlineToMesh(object PlineEntity, object Thickness, object EdgeVisibility);
    bool CmdPoint(object point);
    bool CmdPointStyleDlg();
    bool CmdPolyLine(object ParamList);
    bool CmdPrintDialog(object WindowPoints, object Scale);
    bool CmdRect(object Point1, object Point2);
    bool CmdRotate(object SelSet, object BasePoint, object Rotation);
    bool CmdRotate3d(object RotAxis, object SelSet, object AxisPoints, object RotationAngle);
    bool CmdScale(object SelSet, object BasePoint, object ScaleFactor);
    bool CmdSelect(object SelectMode);
    bool CmdSphere(object Center, object Radius, object longitudinalsegs, object latitudinalsegs);
    bool CmdStretch(object SelSet, object WindowPoint1, object WindowPoint2, object FromPoint, object ToPoint);
    bool CmdText(object TextString, object InsertionPoint, object RotationAngle);
    bool CmdTextStyle(object StyleName, object FontFileName, object Height, object Width);
    bool CmdTrim(object BoundEntities, object ObjectToTrim);
    bool CmdWriteBlock(object SelSetOrBlockName, object OriginPoint, object FileName);
    /// <summary>
    /// Every argument is a concrete string, double or short rather than an object. Callers must
    /// pass all ten values in this positional order: option, name, three insertion coordinates,
    /// three scales, rotation, then the short flag.
    /// </summary>
    bool CmdXref(string CommandOption, string XrefName, double InsertionX, double InsertionY, double InsertionZ, double Xscale, double Yscale, double Zscale, double RotationAngle, short ToBack);
    /// <summary>
    /// Returns an int rather than the bool most commands return. It also takes a VdDropEffect enum
    /// plus integer image width, height and flag.
    /// </summary>
    int DoDragDrop(object SelSet, IxveVo.VdDropEffect DropEffect, object BasePoint, int ImageWidth, int ImageHeight, int Flag);
    void EditAttrib(object EntityObject);
    void InitUserGetString(IxveVo.VdConstCodePage codepage, string localeString, string acceptedString);
    void LayerControl();
    bool LookAt(object cameraPosition, object targetPosition);
    /// <summary>
    /// Read-only property with no setter, so clients cannot assign it through this interface.
    /// </summary>
    int OpenLoops { get; }
    void Pan();
    void Redo();
    void RegenAll();
    bool UCS(object org, object px, object py);
    bool UCSWorld();
    bool Undo(string Option);
    bool View3D(object Arguments);
    void Zoom(object Type, object FirstCorner, object OtherCorner);
    /// <summary>
    /// Both properties are getter-only and expose an object and an int respectively.
    /// </summary>
    object WrapperObject { get; }
    int objectptr { get; }
    void AddAttribute();
    void bHatch();
    /// <summary>
    /// Takes only a selection set, unlike the other editing commands that also take points or
    /// distances.
    /// </summary>
    bool CmdJoin(object SelSet);
}

/*
 * Collects helper services for COM clients under one dispatch interface: interactive input
 * (points, corners, angles, distances, entities, strings and numbers), geometry calculations,
 * coordinate conversion, unit formatting and parsing, and several pick dialogs. Most inputs and
 * results are object values that COM passes as VARIANT. Several methods return a bool and hand
 * their main value back through a ref parameter. Unlike the other IxveVo interfaces, it has no
 * objectptr, WrapperObject or ObjectType members.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdUtility: the members its wrapper class cvdUtility offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdUtility
{
    /// <summary>
    /// SelectDocument takes the managed vdDocument class directly rather than one of the IxveVo
    /// interfaces.
    /// </summary>
    void SelectDocument(MiviTro.Professional.vdObjects.vdDocument document);
    IxveVo.VdConstCoordMode CoordMode { get; set; }
    object GetLine(object referencePoint);
    object GetPoint();
    object GetPointScreen();
    object GetCornerScreen(object referencePoint);
    object GetCorner(object referencePoint);
    object GetAngle(object referencePoint);
    object GetDist(object referencePoint);
    IxveVo.vdFigure GetEntity(ref object PickPoint);
    object GetFilePicture(string FileName);
    object GetOpenFileName(short DefExt, string FileName, short MultiSelect);
    /// <summary>
    /// WorldToCCS and CCSToWorld take their argument by reference and return nothing, so any result
    /// comes back in the variable the caller passed.
    /// </summary>
    void WorldToCCS(ref object PointOrObject);
    void CCSToWorld(ref object PointOrObject);
    bool GetString(ref string String);
    bool GetInt(ref int IntValue);
    bool GetReal(ref double RealValue);
    object geomInters(short Option, object p1, object p2, object p3, object p4);
    object geomPolar(object p1, double angle, double distance);
    double geomDistance(object p1, object p2);
    double geomAngle(object p1, object p2);
    object geomDivide(IxveVo.vdFigure entity, int NumSegments);
    object geomMeasure(IxveVo.vdFigure entity, double Length);
    double geomAreaFromPoints(object PointArray);
    bool PointOnLine(object point, object LineP1, object LineP2);
    IxveVo.vdxyzlist OffsetPoints(IxveVo.vdxyzlist PointsArray, object SideToOffset, double OffsetDistance);
    bool getOsnapPoint(object checkPoint, object referencePoint, short osnap, ref object retPoint);
    bool Fillet2ObjectsRadius(double Radius, IxveVo.vdFigure Entity1, object Entity1_Point, IxveVo.vdFigure Entity2, object Entity2_Point, ref IxveVo.vdArc newArcObject);
    bool ExportPictureToFile(object Picture, string FileName);
    object GetArcEndAngle(object Center, object Radius, object StartAngle);
    object GetArcEndAngle2(object Center, object Radius, object StartAngle);
    object GetCircleRad(object referencePoint);
    object GetExtrusionVector(object p1, object p2, object p3);
    bool ModifyLineType(int LineTypeId, string Description, int NumOfDashElements, object DashedElements);
    bool GetLineTypeProperties(int LineTypeId, ref string Description, ref int NumOfDashElements, ref object DashedElements);
    void GetFonts(ref object TTFList, ref object SHXList, ref object BigFontList);
    string FindFile(string FileName);
    /// <summary>
    /// The length pair and the angle pair mirror each other: one turns a double into text and the
    /// other turns text back into a double, with the same unit and precision arguments. The angle
    /// versions add a base and a direction.
    /// </summary>
    string LReal2StringUnits(double Value, IxveVo.VdConstLunits unit, int precision);
    double LStringUnits2Real(string StringValue, IxveVo.VdConstLunits unit, int precision);
    string AReal2StringUnits(double Value, IxveVo.VdConstAunits unit, int precision, double @base, int Direction);
    double AStringUnits2Real(string StringValue, IxveVo.VdConstAunits unit, int precision, double @base, int Direction);
    object NormalizeVector(object vector);
    object geomMidPoint(object Point1, object Point2);
    bool geom3PointCenter(object Point1, object Point2, object Point3, ref object PCenter);
    IxveVo.vdPolyline JoinSelection(IxveVo.vdSelection SelectionSet, double equality);
    IxveVo.vdPolyface Generate3dPathSection(IxveVo.vdFigure path, IxveVo.vdFigure section, object SectionBasePoint, int CurveResolution, double sectionscale);
    object GetFileProperties(string FileName);
    double geomPI { get; }
    double geomFixAngle(double inval);
    double geomRadToDegrees(double inval);
    double geomDegreesToRad(double inval);
    string ConvertString(string str);
    object IntersectWith(IxveVo.vdFigure SourceEntity, IxveVo.vdFigure WithEntity, IxveVo.VdConstInters intersectOption, int FlagEx);
    IxveVo.VdConstLineWeight GetLineWeightDlg(IxveVo.VdConstLineWeight defaultValue);
    short GetColorDlg(short EnableExtraButtons, short colorNo, string ButtonCaption);
    IxveVo.vdColor GetColorDlgEx(short Flag, short EnableExtraButtons, IxveVo.vdColor incolor, string ButtonCaption);
    int GetLineTypeDlg(int defaultValue, bool addLayerLType);
    string GetHatchPatternDlg(string defaultValue);
    void GetOsnapDialog();
    void GetMultiViewDialog();
}

/*
 * Exposes a COM-visible utility object bound to one drawing document, offering user prompts for
 * points, corners, angles, distances, entities and values, plus geometry helpers, coordinate
 * conversions, unit formatting and dialogs. COM callers pass points and arrays as variants, which
 * the Variants helpers turn into gPoint or collections and back. Most members first check that a
 * document is set and return null, false or their input when it is not. They then forward to the
 * document's ActionUtility, active layout, or a VdrawDialogs instance. The interactive arc, circle
 * and screen-corner prompts add an action and block on WaitToFinish until it ends. SelectDocument
 * can switch the target document at any time, and every later call uses the new one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.ComponentModel.Design;
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.Dialogs;
using System.Drawing;

using IxreNia.STDOLE;
using IxveVo;
using vdLineType = MiviTro.Professional.vdPrimaries.vdLineType;
using vdEntities = MiviTro.Professional.vdCollections.vdEntities;

namespace IxreNia
{
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdUtility))]
    [Guid("AFA50EF7-8ACC-436d-9B99-A73FA23658D3")]
    [ComVisible(true)]
    public class cvdUtility : IxveVo.vdUtility, IvdUtilityEx
    {
        /// <summary>The OnPropertyChanged event is fired right after the setter has changed the value of the corresponding property. </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Backing field for CoordMode; no other member of this class reads it.
        /// </summary>
        IxveVo.VdConstCoordMode mCoordMode;

        /// <summary>
		/// This contains an instance to the vdDocument.
		/// </summary>
        MiviTro.Professional.vdObjects.vdDocument Document;

        /// <summary>
        /// The document may be null; members that need it then return null, false or their default
        /// argument instead of throwing.
        /// </summary>
        public cvdUtility(MiviTro.Professional.vdObjects.vdDocument document)
        {
            Document = document;
        }

        /// <summary>
        /// Rebinds every later call to another document without raising PropertyChanged.
        /// </summary>
        public void SelectDocument(MiviTro.Professional.vdObjects.vdDocument document)
        {
            Document = document;
        }

        /// <summary>
        /// Stores a coordinate mode for COM callers; setting it does not alter how any method here
        /// converts points.
        /// </summary>
        public IxveVo.VdConstCoordMode CoordMode
        {
            get
            {
                return mCoordMode;
            }
            set
            {
                mCoordMode = value;
                // Fires on every assignment, even when the new value equals the old one; the null
                // check skips the call when no handler is attached.
                if (PropertyChanged != null)
                    PropertyChanged(this);
            }
        }

        /// <summary>
        /// Prompts for a point relative to a reference point. A null or string result goes back
        /// unchanged so the caller can tell it from a point, a gPoint becomes a variant, and any
        /// other result type becomes null.
        /// </summary>
        public object GetLine(object referencePoint)
        {
            if (Document == null)
                return null;
            object ret = Document.ActionUtility.getUserRefPoint(Variants.Variant2GPoint(referencePoint));
            if (ret == null || ret is string)
                return ret;
            if (ret is gPoint)
                return Variants.GPoint2Variant((gPoint)ret);
            return null;
        }

        /// <summary>
        /// Same result mapping as GetLine, but the prompt has no reference point.
        /// </summary>
        public object GetPoint()
        {
            if (Document == null)
                return null;
            Object ret = Document.ActionUtility.getUserPoint();
            if (ret == null || ret is string)
                return ret;
            if (ret is gPoint)
                return Variants.GPoint2Variant((gPoint)ret);
            return null;
        }

        /// <summary>
        /// Only a Success status returns a point; any other status yields null, whatever was
        /// written to ret.
        /// </summary>
        public object GetPointScreen()
        {
            if (Document == null)
                return null;
            gPoint ret = null;
            StatusCode code = Document.ActionUtility.getUserPointDCS(out ret);
            if (code != StatusCode.Success)
                return null;
            return Variants.GPoint2Variant(ret);
        }

        /// <summary>
        /// When no reference point is given, the user is first asked for one on screen, and a
        /// cancelled first prompt ends the call with null.
        /// </summary>
        public Object GetCornerScreen(Object referencePoint)
        {
            if (Document == null)
                return null;
            if (referencePoint == null)
                referencePoint = GetPointScreen();
            if (referencePoint == null)
                return null;
            ActionGetRectFromPointDCS newAction = new ActionGetRectFromPointDCS();
            // The reference point is mapped through View2WorldMatrix before it is given to the
            // rectangle action.
            newAction.ReferencePoint = Document.View2WorldMatrix.Transform(Variants.Variant2GPoint(referencePoint));
            Document.ActiveLayOut.ActionAdd(newAction);
            // Blocks until the action ends; a non-success status or a non-point Value yields null.
            if (newAction.WaitToFinish() == StatusCode.Success && newAction.Value is gPoint)
                return Variants.GPoint2Variant(newAction.Value as gPoint);
            return null;
        }

        public Object GetCorner(Object referencePoint)
        {
            if (Document == null)
                return null;
            gPoint basePt = Variants.Variant2GPoint(referencePoint);
            if (basePt == null)
                return null;

            object getUserRect = Document.ActionUtility.getUserRect(basePt);
            if (getUserRect == null)
                return null;
            Vector getUserRectVector = getUserRect as Vector;
            // Non-vector results, such as strings, go back to the caller unchanged.
            if (getUserRectVector == null)
                return getUserRect;

            // The Vector from getUserRect is read as angle x, length y along that angle, and
            // length z at right angles to it. For example, base (0,0) with vector (0,4,3) steps to
            // (4,0) and then a quarter turn on to (4,3).
            gPoint gptResult = basePt.Polar(getUserRectVector.x, getUserRectVector.y).Polar(getUserRectVector.x + Math.PI / 2, getUserRectVector.z);

            return Variants.GPoint2Variant(gptResult);
        }

        public object GetAngle(object referencePoint)
        {
            if (Document == null)
                return null;

            object ret = Document.ActionUtility.getUserAngle(Variants.Variant2GPoint(referencePoint));
            // Unlike the point prompts, a double result passes straight through as well.
            if (ret == null || ret is double || ret is string)
                return ret;
            if (ret is gPoint)
                return Variants.GPoint2Variant((gPoint)ret);
            return null;

        }

        public object GetDist(object referencePoint)
        {
            if (Document == null)
                return null;

            // A null reference point is passed on as null, so the distance prompt starts with no
            // base point.
            object ret = Document.ActionUtility.getUserDist(referencePoint != null ? Variants.Variant2GPoint(referencePoint) : null);
            if (ret == null || ret is double || ret is string)
                return ret;
            if (ret is gPoint)
                return Variants.GPoint2Variant((gPoint)ret);
            return null;
        }

        /// <summary>
        /// PickPoint is written only when an entity is picked; on failure it keeps the caller's
        /// value and null is returned.
        /// </summary>
        public IxveVo.vdFigure GetEntity(ref object PickPoint)
        {
            if (Document == null)
                return null;

            MiviTro.Professional.vdPrimaries.vdFigure ent = null;
            gPoint p = null;
            if (Document.ActionUtility.getUserEntity(out ent, out p) != StatusCode.Success)
                return null;
            PickPoint = Variants.GPoint2Variant(p);
            return cvdFigure.Create(ent);
        }

        public object GetFilePicture(string FileName)
        {
            if (Document == null)
                return null;
            Image img = Document.GetImageFromFile(FileName);
            if (img == null) return null;
            Bitmap bmp = null;
            // Non-bitmap images are redrawn at their own size through GetThumbnailImage to get a
            // Bitmap. If that throws, bmp stays null and null is passed to the conversion.
            if (img is Bitmap)
                bmp = (Bitmap)img;
            else
            {
                try
                {
                    bmp = (Bitmap)img.GetThumbnailImage(img.Width, img.Height, null, IntPtr.Zero);
                }
                catch { }
            }

            return STDOLE.Utilities.BitmapToIPictureDisp(bmp);
        }

        public object GetOpenFileName(short DefExt, string FileName, short MultiSelect)
        {
            if (Document == null)
                return null;
            return Document.GetOpenFileNameDlg(DefExt, FileName, MultiSelect);
        }

        /// <summary>
        /// A figure wrapper is moved in place with World2UserMatrix and the reference keeps the
        /// same object. Any other value is read as a point and the reference is replaced by the
        /// transformed point.
        /// </summary>
        public void WorldToCCS(ref object PointOrObject)
        {
            if (Document == null)
                return;

            Matrix m = Document.World2UserMatrix;
            if (PointOrObject is IxveVo.vdFigure)
            {
                MiviTro.Professional.vdPrimaries.vdFigure f = ((IxveVo.vdFigure)PointOrObject).WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure;
                // A figure wrapper whose WrapperObject is not a vdFigure is left untouched.
                if (f != null)
                {
                    f.Transformby(m);
                    return;
                }
            }
            else
            {
                gPoint pt = Variants.Variant2GPoint(PointOrObject);
                pt = m.Transform(pt);
                PointOrObject = Variants.GPoint2Variant(pt);
                return;
            }
        }

        /// <summary>
        /// Mirror of WorldToCCS using User2WorldMatrix, turning user coordinates into world
        /// coordinates.
        /// </summary>
        public void CCSToWorld(ref object PointOrObject)
        {
            if (Document == null)
                return;
            Matrix m = Document.User2WorldMatrix;
            if (PointOrObject is IxveVo.vdFigure)
            {
                MiviTro.Professional.vdPrimaries.vdFigure f = ((IxveVo.vdFigure)PointOrObject).WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure;
                if (f != null)
                {
                    f.Transformby(m);
                    return;
                }
            }
            else
            {
                gPoint pt = Variants.Variant2GPoint(PointOrObject);
                pt = m.Transform(pt);
                PointOrObject = Variants.GPoint2Variant(pt);
                return;
            }
        }


        public bool GetString(ref string String)
        {
            if (Document == null)
                return false;
            String = Document.ActionUtility.getUserString();
            // True only when the prompt returned a string; a null result also clears the caller's
            // reference to null.
            return String != null;
        }

        public bool GetInt(ref int IntValue)
        {
            if (Document == null)
                return false;
            // IntValue is passed directly as the out argument, so it holds whatever getUserInt
            // wrote even when false is returned.
            if (Document.ActionUtility.getUserInt(out IntValue) != StatusCode.Success)
            {
                return false;
            }
            return true;
        }

        public bool GetReal(ref double RealValue)
        {
            if (Document == null)
                return false;
            // As in GetInt, RealValue receives whatever getUserDouble wrote, even on failure.
            if (Document.ActionUtility.getUserDouble(out RealValue) != StatusCode.Success)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Needs no document. Option 0 accepts the infinite-line intersection, 1 requires the point
        /// on both segments, 4 only on the first, and 5 only on the second. Any other option,
        /// including 2 and 3, behaves like 0.
        /// </summary>
        public object geomInters(Int16 Option, object p1, object p2, object p3, object p4)
        {
            gPoint Line1P1 = Variants.Variant2GPoint(p1);
            gPoint Line1P2 = Variants.Variant2GPoint(p2);
            gPoint Line2P1 = Variants.Variant2GPoint(p3);
            gPoint Line2P2 = Variants.Variant2GPoint(p4);
            gPoint pt = new gPoint();
            // A zero return means the lines do not meet, so null is returned before Option is
            // looked at.
            if (Globals.IntersectionLL3D(Line1P1, Line1P2, Line2P1, Line2P2, pt) == 0)
                return null;
            Object obj = Variants.GPoint2Variant(pt);
            switch (Option)
            {
                case 0:
                    return obj;
                case 1:
                    if (Globals.PointOnLine3d(Line2P1, Line2P2, pt) && Globals.PointOnLine3d(Line1P1, Line1P2, pt))
                        return obj;
                    // A filtered option whose check fails breaks out to the final null.
                    break;
                case 4:
                    if (Globals.PointOnLine3d(Line1P1, Line1P2, pt))
                        return obj;
                    break;
                case 5:
                    if (Globals.PointOnLine3d(Line2P1, Line2P2, pt))
                        return obj;
                    break;
                default:
                    return obj;
            }

            return null;
        }

        public object geomPolar(object p1, double angle, double distance)
        {
            return Variants.GPoint2Variant(gPoint.Polar(Variants.Variant2GPoint(p1), angle, distance));
        }

        public double geomDistance(object p1, object p2)
        {
            return gPoint.Distance3D(Variants.Variant2GPoint(p1), Variants.Variant2GPoint(p2));
        }

        public double geomAngle(object p1, object p2)
        {
            return Globals.GetAngle(Variants.Variant2GPoint(p1), Variants.Variant2GPoint(p2));
        }

        /// <summary>
        /// Non-curve entities yield null; the divide points come back as a single variant array.
        /// </summary>
        public object geomDivide(IxveVo.vdFigure entity, int NumSegments)
        {
            vdCurve curv = entity.WrapperObject as vdCurve;
            if (curv == null)
                return null;
            return Variants.GPoints2Variant(curv.Divide(NumSegments));
        }

        /// <summary>
        /// Points spaced Length apart along the curve, as computed by its geomMeasure.
        /// </summary>
        public object geomMeasure(IxveVo.vdFigure entity, double Length)
        {
            vdCurve curv = entity.WrapperObject as vdCurve;
            if (null == curv)
                return null;
            return Variants.GPoints2Variant(curv.geomMeasure(Length));
        }

         public double geomAreaFromPoints(object PointArray)
         {
            // Area of the polygon through the given points in array order.
            gPoints pts = Variants.Variant2GPoints(PointArray);
            return pts.Area();
        }// geomAreaFromPoints

        public bool PointOnLine(object point, object LineP1, object LineP2)
        {
            return Globals.PointOnLine3d( Variants.Variant2GPoint(LineP1), Variants.Variant2GPoint(LineP2) , Variants.Variant2GPoint(point));
        }

        /// <summary>
        /// Builds a temporary polyline that is never added to the document and offsets it.
        /// PointsArray must be a cvdxyzlist, or the cast throws.
        /// </summary>
        public IxveVo.vdxyzlist OffsetPoints(IxveVo.vdxyzlist PointsArray, object SideToOffset, double OffsetDistance)
        {
            MiviTro.Professional.vdFigures.vdPolyline pl = new MiviTro.Professional.vdFigures.vdPolyline();
            pl.VertexList = new Vertexes();
            foreach (gPoint p in ((cvdxyzlist)PointsArray).Wrapper)
                pl.VertexList.Add(p);

            gPoint offsetSidePt = Variants.Variant2GPoint(SideToOffset);
            // TestOffsetSide returns a multiplier for the side point that is applied to
            // OffsetDistance, so the caller gives only a magnitude and the point picks the side.
            double offset = pl.TestOffsetSide(offsetSidePt) * OffsetDistance;
            vdCurves resCurves = pl.getOffsetCurve(offset);
            if ((resCurves == null) || (resCurves.Count == 0))
                return null;
            gPoints ptResults = new gPoints();
            // Only the first resulting curve is used, and it is read as a vdPolyline.
            foreach (Vertex v in ((MiviTro.Professional.vdFigures.vdPolyline)resCurves[0]).VertexList)
                ptResults.Add(v.VertexPoint);
            return new cvdxyzlist(ptResults);
        }

        public bool getOsnapPoint(object checkPoint, object referencePoint, short osnap, ref object retPoint)
        {
            if (Document == null)
                return false;
            // retPoint is cleared only after the document check, so with no document it keeps the
            // caller's value.
            retPoint = null;

            // The check point goes from user to world to pixel coordinates, and the fractional
            // part is dropped to get the pick location on screen.
            gPoint pt = Document.User2WorldMatrix.Transform(Variants.Variant2GPoint(checkPoint));
            pt = Document.World2PixelMatrix.projectTransform(pt);
            Point pnt = new Point((int)pt.x, (int)pt.y);

            // The same check point is also carried into view coordinates, which GetOsnapPoints
            // takes along with the pixel location.
            gPoint ptw = Document.User2WorldMatrix.Transform(Variants.Variant2GPoint(checkPoint));
            ptw = Document.World2ViewMatrix.Transform(ptw);

            // With no reference point the default gPoint is passed, and the conversion below is
            // skipped.
            gPoint refpt = new gPoint();
            if (referencePoint != null)
            {
                refpt = Document.User2WorldMatrix.Transform(Variants.Variant2GPoint(referencePoint));
                refpt = Document.World2ViewMatrix.Transform(refpt);

            }

            // osnap is cast straight to OsnapMode, so callers pass its numeric values. The pick
            // box size comes from the active render's scaled pick size.
            OsnapPoints points = Document.ActiveLayOut.GetOsnapPoints(pnt, Document.ActiveActionRender.GlobalProperties.PickSizeScaled, ptw, refpt, (OsnapMode)osnap, null, false);
            if (points == null || points.Count == 0)
                return false;
            // Only the first snap candidate is returned.
            retPoint = Variants.GPoint2Variant(points[0]);
            return true;
        }

        public bool Fillet2ObjectsRadius(double Radius, IxveVo.vdFigure Entity1, object Entity1_Point, IxveVo.vdFigure Entity2, object Entity2_Point, ref IxveVo.vdArc newArcObject)
        {
            if (Entity1 == null || Entity2 == null)
                return false;
            // Both entities must support filleting. They are then cast to vdCurve, so they must
            // also be curves.
            if ((!(Entity1.WrapperObject is IvdFillet)) || (!(Entity2.WrapperObject is IvdFillet)))
                return false;
            vdCurve curve1 = (vdCurve)Entity1.WrapperObject;
            vdCurve curve2 = (vdCurve)Entity2.WrapperObject;

            gPoint ptc1 = Variants.Variant2GPoint(Entity1_Point);
            gPoint ptc2 = Variants.Variant2GPoint(Entity2_Point);

            // The caller's pick points are projected onto each curve, and those closest points
            // tell the fillet which ends to keep.
            gPoint pt1 = curve1.getClosestPointTo(ptc1);
            gPoint pt2 = curve2.getClosestPointTo(ptc2);
            if (pt1 == null || pt2 == null)
                return false;
            IvdFillet fillet = (IvdFillet)curve1;
            curve1.Invalidate();
            curve2.Invalidate();
            // StoreUndoGroup(true) here and StoreUndoGroup(false) after the fillet bracket the
            // curve edits and the new arc as one undo group, whether or not the fillet succeeds.
            Document.UndoHistory.StoreUndoGroup(true);
            MiviTro.Professional.vdFigures.vdArc newArc;
            // curve2 is passed by reference, so the fillet may hand back another curve object for
            // the second entity.
            bool ret = fillet.Fillet(Radius, ref curve2, pt1, pt2, out newArc);
            if (ret)
            {
                // A fillet can succeed without producing an arc; newArcObject is set only when one
                // is added to the layout.
                if (newArc != null)
                {
                    newArc.Invalidate();
                    Document.ActionLayout.Entities.AddItem(newArc);
                    newArcObject = new cvdArc(newArc);
                }
                curve1.Invalidate();
                curve2.Invalidate();

            }
            Document.UndoHistory.StoreUndoGroup(false);

            return ret;
        }

        public bool ExportPictureToFile(object Picture, string FileName)
        {
            Bitmap bmp = Utilities.IPictureDispToBitmap(Picture);
            if (bmp == null)
                return false;
            // The raster format is chosen from FileName by ImageBind.RasterType.
            bmp.Save(FileName, ImageBind.RasterType(FileName));
            return true;
        }

        public object GetArcEndAngle(object Center, object Radius, object StartAngle)
        {
            if (Document == null)
                return null;

            gPoint pt = Variants.Variant2GPoint(Center);
            // Radius and StartAngle must hold boxed doubles; unboxing another numeric type such as
            // an int throws InvalidCastException.
            double rad = (double)Radius;
            double sAngle = (double)StartAngle;
            ActionArc arc = new ActionArc(pt, rad, sAngle, Document.ActiveLayOut);

            // The arc action runs through the document, and its Value is returned only when it
            // finishes with Success.
            Document.ActionAdd(arc);
            if (arc.WaitToFinish() == StatusCode.Success)
                return arc.Value;
            return null;
        }

        /// <summary>
        /// Same as GetArcEndAngle but uses the clockwise arc action.
        /// </summary>
        public object GetArcEndAngle2(object Center, object Radius, object StartAngle)
        {
            if (Document == null)
                return null;

            gPoint pt = Variants.Variant2GPoint(Center);
            double rad = (double)Radius;
            double sAngle = (double)StartAngle;
            ActionArcClockWise arc = new ActionArcClockWise(pt, rad, sAngle, Document.ActiveLayOut);

            Document.ActionAdd(arc);
            if (arc.WaitToFinish() == StatusCode.Success)
                return arc.Value;
            return null;
        }

        /// <summary>
        /// Runs a circle action from the reference point as center and returns its Value when it
        /// completes with Success.
        /// </summary>
        public object GetCircleRad(object referencePoint)
        {
            if (Document == null)
                return null;
            ActionCircle c = new ActionCircle(Variants.Variant2GPoint(referencePoint), Document.ActiveLayOut);

            Document.ActionAdd(c);
            if (c.WaitToFinish() == StatusCode.Success)
                return c.Value;
            return null;

        }

        public object GetExtrusionVector(object p1, object p2, object p3)
        {
            Vector extrusion = new Vector();
            // The normal of the plane through the three points; null when CalculateNormal3P
            // reports failure.
            bool res = Vector.CalculateNormal3P(Variants.Variant2GPoint(p1), Variants.Variant2GPoint(p2), Variants.Variant2GPoint(p3), out extrusion);
            if (!res) return null;
            return Variants.GPoint2Variant(extrusion);
        }

        public bool ModifyLineType(int LineTypeId, string Description, int NumOfDashElements, object DashedElements)
        {
            if (Document == null)
                return false;
            // LineTypeId is a VDF-style id resolved against the document's line types; an unknown
            // id returns false.
            vdLineType ltype = OpenVDF.StreamReader.ConvertFromVDF(LineTypeId, Document.LineTypes);
            if (ltype == null)
                return false;
            ltype.Comment = Description;
            DoubleArray dbls = Variants.Variant2Doubles(DashedElements);
            // The existing segments are replaced as a whole, one new segment per double in
            // DashedElements, in array order.
            LineTypeSegments segs = new LineTypeSegments();
            foreach (double d in dbls)
                segs.AddItem(new LineTypeSegment(d));
            ltype.Segments = segs;
            return true;
        }// ModifyLineType

        public bool GetLineTypeProperties(int LineTypeId, ref string Description, ref int NumOfDashElements, ref object DashedElements)
        {
            if (Document == null)
                return false;
            vdLineType ltype = OpenVDF.StreamReader.ConvertFromVDF(LineTypeId, Document.LineTypes);
            if (ltype == null)
                return false;
            Description = ltype.Comment;
            // The count and the returned dash lengths both come from the current segments, so they
            // always agree.
            NumOfDashElements = ltype.Segments.Count;
            DoubleArray dbls = new DoubleArray();
            foreach (LineTypeSegment seg in ltype.Segments)
                dbls.Add(seg.DashLen);
            DashedElements = Variants.DoublesArray2Variant(dbls);

            return true;
        }// GetLineTypeProperties

        public void GetFonts(ref object TTFList, ref object SHXList, ref object BigFontList)
        {
            if (Document == null)
                return;
            TTFList = Variants.StringsArray2Variant(Document.GetTTFFonts());
            SHXList = Variants.StringsArray2Variant(Document.GetSHXFonts());
            BigFontList = Variants.StringsArray2Variant(Document.GetBigSHXFonts());
        }


        public string FindFile(string FileName)
        {
            // With no document the name comes back unchanged; with one, a file that is not found
            // yields null.
            if (Document == null)
                return FileName;
            string retFilename = FileName;
            if (!Document.FindFile(FileName, out retFilename))
                return null;
            return retFilename;
        }// FindFile

        public string LReal2StringUnits(double Value, IxveVo.VdConstLunits unit, int precision)
        {
            // The COM unit enum is cast by numeric value to LUnitType, so both enums must keep the
            // same numbering. Zero suppression is always off.
            LUnits lunit = new LUnits((MiviTro.Geometry.LUnits.LUnitType)unit, (short)precision, LUnits.LZeroSuppression.None);
            return lunit.FormatLength(Value);
        }// LReal2StringUnits 

        public double LStringUnits2Real(string StringValue, IxveVo.VdConstLunits unit, int precision)
        {
            LUnits lunit = new LUnits((MiviTro.Geometry.LUnits.LUnitType)unit, (short)precision, LUnits.LZeroSuppression.None);
            return lunit.LengthFromString(StringValue);
        }// LStringUnits2Real 

        public string AReal2StringUnits(double Value, IxveVo.VdConstAunits unit, int precision, double @base, int Direction)
        {
            // Formats with only the angular unit type and precision; the enum is cast by numeric
            // value as in the length methods.
            AUnits aunit = new AUnits((MiviTro.Geometry.AUnits.AUnitType)unit, (short)precision, AUnits.AZeroSuppression.None);
            return aunit.FormatAngle(Value);
        }// AReal2StringUnits

        public double AStringUnits2Real(string StringValue, IxveVo.VdConstAunits unit, int precision, double @base, int Direction)
        {
            AUnits aunit = new AUnits((MiviTro.Geometry.AUnits.AUnitType)unit, (short)precision, AUnits.AZeroSuppression.None);
            return aunit.AngleFromString(StringValue);
        }// AStringUnits2Real

        public object NormalizeVector(object vector)
        {
            // The variant point is read as vector components, scaled to unit length, and returned
            // as a point variant.
            Vector vec = new Vector(Variants.Variant2GPoint(vector));
            vec.Normalize();
            return Variants.GPoint2Variant(vec);
        }// NormalizeVector

        public object geomMidPoint(object Point1, object Point2)
        {
            return Variants.GPoint2Variant(gPoint.MidPoint(Variants.Variant2GPoint(Point1), Variants.Variant2GPoint(Point2)));
        }// geomMidPoint

        public bool geom3PointCenter(object Point1, object Point2, object Point3, ref object PCenter)
        {
            gPoint pt = Globals.getCircleCenFrom3Pts(Variants.Variant2GPoint(Point1), Variants.Variant2GPoint(Point2), Variants.Variant2GPoint(Point3));
            // PCenter is written only when a center is found; otherwise it keeps the caller's
            // value.
            if (pt == null)
                return false;
            PCenter = Variants.GPoint2Variant(pt);
            return true;
        }// geom3PointCenter

        public IxveVo.vdPolyline JoinSelection(IxveVo.vdSelection SelectionSet, double equality)
        {
            if (Document == null)
                return null;
            // The polyline is given the document and its defaults without being registered. It
            // joins the selected entities, and is added to the layout only if JoinEntities returns
            // something.
            MiviTro.Professional.vdFigures.vdPolyline pl = new MiviTro.Professional.vdFigures.vdPolyline();
            pl.SetUnRegisterDocument(Document);
            pl.setDocumentDefaults();
            MiviTro.Professional.vdCollections.vdSelection sel = ((cvdSelection)SelectionSet).Wrapper;
            vdEntities ents = pl.JoinEntities(sel, equality);
            // When nothing is returned, null comes back and the caller's selection is left
            // unchanged.
            if (ents.Count == 0)
                return null;
            // The selection is emptied and then refilled with exactly the entities JoinEntities
            // returned.
            sel.RemoveAll();

            // The push/pop pair sets the document's lock-layer method to EnableAll only for the
            // AddRange and then restores the previous one.
            Document.LockLayerMethodStack.Push(MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAll);
            sel.AddRange(ents, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.Nochecking);
            Document.LockLayerMethodStack.Pop();
            Document.ActionLayout.Entities.AddItem(pl);
            return new cvdPolyline(pl);
        }

        public IxveVo.vdPolyface Generate3dPathSection(IxveVo.vdFigure path, IxveVo.vdFigure section, object SectionBasePoint, int CurveResolution, double sectionscale)
        {
            if (Document == null)
                return null;
            // Both path and section must wrap vdCurve objects; otherwise a plain Exception is
            // thrown instead of returning null.
            vdCurve sect;
            if (section.WrapperObject is vdCurve)
                sect = (vdCurve)section.WrapperObject;
            else
                throw new Exception("Section object must derive from vdCurve class");

            vdCurve ph;
            if (path.WrapperObject is vdCurve)
                ph = (vdCurve)path.WrapperObject;
            else
                throw new Exception("Path object must derive from vdCurve class");
            gPoint sectionbase = Variants.Variant2GPoint(SectionBasePoint);
            // The section base point is given in user coordinates and moved into world coordinates
            // before the sweep.
            sectionbase = Document.User2WorldMatrix.Transform(sectionbase);
            MiviTro.Professional.vdFigures.vdPolyface poly = new MiviTro.Professional.vdFigures.vdPolyface();
            poly.SetUnRegisterDocument(Document);
            poly.setDocumentDefaults();
            // The polyface is added to the layout only when generation succeeds; otherwise null is
            // returned and nothing is added.
            if (!poly.Generate3dPathSection(ph, sect, sectionbase, CurveResolution, sectionscale))
                return null;
            Document.ActionLayout.Entities.AddItem(poly);
            return new cvdPolyface(poly);
        }// Generate3dPathSection

        /// <summary>
        /// Needs no document. Custom properties are read as "name=value" strings and returned as
        /// one flat array of alternating names and values.
        /// </summary>
        public object GetFileProperties(string FileName)
        {
            vdFileProperties fp = MiviTro.Professional.vdObjects.vdDocument.GetFileProperties(FileName);
            if (fp == null)
                return null;
            StringArray strs = new StringArray();
            foreach (object val in fp.CustomProperties)
            {
                string[] vals = ((string)val).Split(new char[] { '=' });
                // Only entries with exactly one '=' are kept: "Author=X" adds "Author" and "X",
                // while "a=b=c" splits into three parts and is skipped.
                if (vals != null && vals.Length == 2)
                {
                    strs.AddItem(vals[0]);
                    strs.AddItem(vals[1]);
                }
            }
            return Variants.StringsArray2Variant(strs);
        }// GetFileProperties

        public double geomPI
        {
            get { return Globals.PI; }
        }

        /// <summary>
        /// Thin wrappers over Globals angle helpers so COM callers can reach them.
        /// </summary>
        public double geomFixAngle(double inval)
        {
            return Globals.FixAngle(inval);
        }

        public double geomRadToDegrees(double inval)
        {
            return Globals.RadiansToDegrees(inval);
        }

        public double geomDegreesToRad(double inval)
        {
            return Globals.DegreesToRadians(inval);
        }

        /// <summary>
        /// Forwards the string to the VDF reader's ConvertString and returns its result.
        /// </summary>
        public string ConvertString(string str)
        {
            return MiviTro.Professional.Serialize.vdfReader.ConvertString(str);
        }// ConvertString

		public object IntersectWith(IxveVo.vdFigure SourceEntity , IxveVo.vdFigure WithEntity , IxveVo.VdConstInters intersectOption,  int FlagEx)
		{
			vdCurve curve1, curve2;
			gPoints intersectionPoints = new gPoints();
			
			// Both entities must wrap curves; otherwise null is returned with no intersection
			// test.
			if(!(SourceEntity.WrapperObject is vdCurve))
				return null;
			if(!(WithEntity.WrapperObject is vdCurve))
				return null;

			curve1 = (vdCurve)SourceEntity.WrapperObject;
			curve2 = (vdCurve)WithEntity.WrapperObject;

            // The COM option enum is cast by numeric value to the library's VdConstInters; a false
            // result yields null even if points were gathered.
            if (curve1.IntersectWith(curve2, (MiviTro.Professional.Constants.VdConstInters)intersectOption, intersectionPoints))
                return Variants.GPoints2Variant(intersectionPoints);
			return null;	
		}// IntersectWith

        public IxveVo.VdConstLineWeight GetLineWeightDlg(IxveVo.VdConstLineWeight defaultValue)
        {
            if (Document == null)
                return defaultValue;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            // The line weight is converted to and from the library enum by numeric value on both
            // sides of the dialog.
            return (IxveVo.VdConstLineWeight)dlg.GetLineWeightDlg((MiviTro.Professional.Constants.VdConstLineWeight)defaultValue);

        }// GetLineWeightDlg


        public short GetColorDlg(short EnableExtraButtons, short colorNo, string ButtonCaption)
        {
            if (Document == null)
                return colorNo;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            // A temporary color is built on the document palette with the given index so that the
            // dialog opens on that color.
            cvdColor colr = new cvdColor(new MiviTro.Professional.vdObjects.vdColor());
            colr.Wrapper.Palette = Document.Palette;
            colr.ColorIndex = colorNo;
            cvdColor ret = null;
            // An EnableExtraButtons value of zero passes true to the dialog, and any nonzero value
            // passes false.
            if (EnableExtraButtons == 0)
                ret = new cvdColor(dlg.GetColorDlg(colr.Wrapper, true));
            else
                ret = new cvdColor(dlg.GetColorDlg(colr.Wrapper, false));
            if (ret != null)
                return ret.ColorIndex;
            return colorNo;
        }// GetColorDlg

        public IxveVo.vdColor GetColorDlgEx(Int16 Flag,  Int16 EnableExtraButtons, IxveVo.vdColor incolor,  string ButtonCaption)
        {
            if (Document == null)
                return null;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            // incolor must be a cvdColor, or the cast throws.
            cvdColor colr = (cvdColor)incolor;
            return new cvdColor(dlg.GetColorDlg(colr.Wrapper));
        }

        public int GetLineTypeDlg(int defaultValue, bool addLayerLType)
        {
            if (Document == null)
                return defaultValue;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            // The default id is resolved to a line type before the dialog, and the chosen type is
            // turned back into an id afterwards.
            vdLineType alintype = OpenVDF.StreamReader.ConvertFromVDF(defaultValue, Document.LineTypes);
            return OpenVDF.StreamReader.ConvertToVDF(dlg.GetLineTypeDlg(alintype, addLayerLType), Document.LineTypes);
        }// GetLineTypeDlg

        public String GetHatchPatternDlg(String defaultValue)
        {
            if (Document == null)
                return defaultValue;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            // The default pattern is looked up by name through a new document wrapper; an unknown
            // name opens the dialog with nothing preselected.
            cvdHatchPattern pattern = ((IxveVo.vdDocument)new cvdDocument(Document)).HatchPatterns.FindName(defaultValue) as cvdHatchPattern;
            cvdHatchPattern ret = null;
            if (pattern == null)
                ret = new cvdHatchPattern(dlg.GetHatchPatternDlg(null));
            else
                ret =new cvdHatchPattern(dlg.GetHatchPatternDlg(pattern.Wrapper));
            // A dialog result with no wrapped pattern is returned as null instead of a name.
            if (ret == null || ret.Wrapper == null)
                return null;
            return ret.Name;
        }// GetHatchPatternDlg


        public void GetOsnapDialog()
        {
            if (Document == null)
                return;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            dlg.GetOsnapDialog();
        }

        public void GetMultiViewDialog()
        {
            if (Document == null)
                return;
            VdrawDialogs dlg = new VdrawDialogs(Document, Document.ActiveActionControl);
            dlg.GetMultiViewDialog();
        }

        /// <summary>
        /// Explicit implementations, reachable only through IvdUtilityEx, that forward picture
        /// conversions to the STDOLE utilities.
        /// </summary>
        object IvdUtilityEx.BitmapToIPictureDisp(Bitmap bmp)
        {
            return IxreNia.STDOLE.Utilities.BitmapToIPictureDisp(bmp);
        }

        Bitmap IvdUtilityEx.IPictureDispToBitmap(object Picture)
        {
            return IxreNia.STDOLE.Utilities.IPictureDispToBitmap(Picture);
        }

    }// cvdUtility class
}

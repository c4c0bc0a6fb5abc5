/*
 * Exposes one drawing document to COM callers as a utility object for interactive user input
 * (points, corners, angles, distances, entities, strings, numbers), geometry helpers, coordinate
 * conversions, line type and font queries, unit formatting and several dialogs. Points cross the
 * COM boundary as variants: methods turn incoming variants into gPoint with
 * Variants.Variant2GPoint, work in the geometry library, and turn results back with
 * GPoint2Variant. The only shared state is the document, set by the constructor and replaceable
 * with SelectDocument; most methods that use it return null, false or their default argument when
 * it is null. Interactive methods block until input ends, either inside the document's
 * ActionUtility or on an added action's WaitToFinish.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdPropertyGrid;
using MiviTro.Professional.Serialize;
using MiviTro.Serialize;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Professional.ActionJigs;
using MiviTro.Professional.CommandActions;
namespace IxreNia{
[ComVisible(true), Guid("AFA50EF7-8ACC-436d-9B99-A73FA23658D3"), ClassInterface(ClassInterfaceType.None),
 ComDefaultInterface(typeof(IxveVo.vdUtility))]
    public class cvdUtility : IxveVo.vdUtility
    {
        //CoordMode
        private IxveVo.VdConstCoordMode  mCoordMode;
        /// <summary>
        /// The setter raises PropertyChanged on every assignment, even when the new value equals
        /// the old one; the null check skips the call when nothing is subscribed.
        /// </summary>
        public IxveVo.VdConstCoordMode CoordMode { get { return mCoordMode; } set { mCoordMode = value; if (PropertyChanged != null) PropertyChanged(this); } }
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Target of every document-bound call below; it may be null, and those methods then leave
        /// early without touching the document.
        /// </summary>
        MiviTro.Professional.vdObjects.vdDocument Document;
        public cvdUtility(MiviTro.Professional.vdObjects.vdDocument document)
        {
            Document = document;
        }
        /// <summary>
        /// Retargets the utility, so later calls act on the new document; passing null puts
        /// document-bound methods into their early-exit path.
        /// </summary>
        public void SelectDocument(MiviTro.Professional.vdObjects.vdDocument document)
        {
            this.Document = document;
        }
        /// <summary>
        /// Prompts for a point relative to the given reference point, and returns the raw result
        /// only when it is null or a string, a variant for a gPoint, and null for any other result
        /// type.
        /// </summary>
        public object GetLine(object referencePoint)
        {
            if (Document == null)
                return null;
            object retVal;
            retVal = Document.ActionUtility.getUserRefPoint(Variants.Variant2GPoint(referencePoint));
            // Null and string results pass through untouched so the caller can tell them apart
            // from a point; only a gPoint is converted to a variant.
            if (retVal == null || retVal is string)
                return retVal;
            if (retVal is MiviTro.Geometry.gPoint)
                return Variants.GPoint2Variant((MiviTro.Geometry.gPoint)retVal);
            return null;
        }
        /// <summary>
        /// Same result handling as GetLine, but getUserPoint takes no reference point.
        /// </summary>
        public object GetPoint()
        {
            if (Document == null)
                return null;
            object retVal;
            retVal = Document.ActionUtility.getUserPoint();
            if (retVal == null || retVal is string)
                return retVal;
            if(retVal is MiviTro.Geometry.gPoint)
                return Variants.GPoint2Variant((MiviTro.Geometry.gPoint)retVal);
            return null;
        }
        /// <summary>
        /// Unlike GetPoint, this relies on the returned status code: anything but Succeeded gives
        /// null, so no string result can reach the caller.
        /// </summary>
        public object GetPointScreen()
        {
            if (Document == null)
                return null;

            gPoint iPoint;
            if (Document.ActionUtility.getUserPointDCS(out iPoint) != MiviTro.Actions.StatusCode.Succeeded)
                return null;
            return Variants.GPoint2Variant(iPoint);
        }
        /// <summary>
        /// When no reference point is passed, one is first requested through GetPointScreen, and
        /// null from that ends the method. The rectangle action is then added to the active layout
        /// and WaitToFinish blocks until it ends; a point is returned only when the status is
        /// Succeeded and Value is a gPoint.
        /// </summary>
        public object GetCornerScreen(object referencePoint)
        {
            if (Document == null)
                return null;
            if (referencePoint == null)
                referencePoint = this.GetPointScreen();
            if (referencePoint == null)
                return null;                                

            MiviTro.Actions.ActionGetRectFromPointDCS jUpoint = new MiviTro.Actions.ActionGetRectFromPointDCS();
            // The reference point is mapped through View2WorldMatrix before the action receives
            // it.
            jUpoint.ReferencePoint = Document.View2WorldMatrix.Transform(Variants.Variant2GPoint(referencePoint));
            Document.ActiveLayOut.ActionAdd(jUpoint);
            if (jUpoint.WaitToFinish() != MiviTro.Actions.StatusCode.Succeeded || !(jUpoint.Value is gPoint))
                return null;
            return Variants.GPoint2Variant(jUpoint.Value as gPoint);
        }
        /// <summary>
        /// A reference point is required here; a variant that does not convert to a gPoint gives
        /// null before the user is prompted.
        /// </summary>
        public object GetCorner(object referencePoint)
        {
            if (Document == null)
                return null;
            gPoint iPoint = Variants.Variant2GPoint(referencePoint);
            if (iPoint == null)
                return null;
            object retVal;
            retVal = Document.ActionUtility.getUserRect(iPoint);
            if (retVal == null)
                return null;

            // A result that is not a Vector, for example a string, is returned unconverted to the
            // caller.
            gPoint retV = retVal as Vector;
            if (retV == null)
                return retVal;
            // Builds the corner in two Polar steps from the reference point: the first uses retV.x
            // as its angle and retV.y as its distance, the second uses retV.x plus about π/2 and
            // retV.z, so it runs perpendicular to the first. Assuming Polar takes angle then
            // distance, as geomPolar's parameters suggest, a reference point (0,0,0) with retV
            // (0,3,2) first reaches (3,0) and then (3,2).
            return Variants.GPoint2Variant(iPoint.Polar(retV.x, retV.y).Polar(retV.x + 1.5707963267948, retV.z));
        }
        /// <summary>
        /// Results that are null, a double or a string are returned as they are; a gPoint is
        /// converted to a variant and any other type gives null.
        /// </summary>
        public object GetAngle(object referencePoint)
        {
            if (Document == null)
                return null;
            object retVal;
            retVal = Document.ActionUtility.getUserAngle(Variants.Variant2GPoint(referencePoint));
            if (retVal == null || retVal is double || retVal is string)
                return retVal;
            if (retVal is MiviTro.Geometry.gPoint)
                return Variants.GPoint2Variant((MiviTro.Geometry.gPoint)retVal);
            return null;
        }
        /// <summary>
        /// A missing reference point is passed on explicitly as null rather than through
        /// Variant2GPoint; results are handled as in GetAngle.
        /// </summary>
        public object GetDist(object referencePoint)
        {
            if (Document == null)
                return null;
            object retVal;
            retVal = Document.ActionUtility.getUserDist(referencePoint==null ? null:Variants.Variant2GPoint(referencePoint));
            if (retVal == null || retVal is double || retVal is string)
                return retVal;
            if (retVal is MiviTro.Geometry.gPoint)
                return Variants.GPoint2Variant((MiviTro.Geometry.gPoint)retVal);
            return null;
        }
        /// <summary>
        /// On success the pick point is written back through the ref parameter and the picked
        /// figure is returned wrapped by cvdFigure.Create; on failure PickPoint keeps its incoming
        /// value and null is returned.
        /// </summary>
        public IxveVo.vdFigure GetEntity(ref object PickPoint)
        {
            if (Document == null)
                return null;
            MiviTro.Professional.vdPrimaries.vdFigure entity;
            gPoint iPick;
            if (Document.ActionUtility.getUserEntity(out entity, out iPick) != MiviTro.Actions.StatusCode.Succeeded)
                return null;
            PickPoint = Variants.GPoint2Variant(iPick);
            return cvdFigure.Create(entity);
        }
        /// <summary>
        /// Loads an image through the document and hands it to BitmapToIPictureDisp as a Bitmap.
        /// </summary>
        public object GetFilePicture(string FileName)
        {
            if (Document == null)
                return null;
            Image image= Document.GetImageFromFile(FileName);            
            if (image == null)
                return null;
            Bitmap bmp = null;
            // Images that are not already Bitmaps are redrawn at full size through
            // GetThumbnailImage; any exception there is swallowed and bmp stays null.
            if (image is System.Drawing.Bitmap == false)
            {
                try
                {
                    bmp = (System.Drawing.Bitmap)image.GetThumbnailImage(image.Width, image.Height, null, IntPtr.Zero);
                }
                catch { }
            }
            else
                bmp = (System.Drawing.Bitmap)image;
            return IxreNia.STDOLE.Utilities.BitmapToIPictureDisp(bmp);
        }
        /// <summary>
        /// Forwards directly to the document's open-file dialog and returns its result unchanged.
        /// </summary>
        public object GetOpenFileName(short DefExt, string FileName, short MultiSelect)
        {
            if (Document == null)
                return null;
            return Document.GetOpenFileNameDlg(DefExt, FileName, MultiSelect);
        }
        /// <summary>
        /// A figure is transformed in place through its wrapped vdFigure, so the ref argument keeps
        /// the same object; any other value is treated as a point and replaced by a new variant
        /// holding the transformed point.
        /// </summary>
        public void WorldToCCS(ref object PointOrObject)
        {
            if (Document == null)
                return;
            MiviTro.Geometry.Matrix WorldToCC = Document.World2UserMatrix;
            if (PointOrObject is IxveVo.vdFigure)
            {
                MiviTro.Professional.vdPrimaries.vdFigure efig = ((PointOrObject as IxveVo.vdFigure).WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure);
                // A wrapper whose WrapperObject is not a vdFigure is left unchanged without an
                // error.
                if (efig != null) efig.Transformby(WorldToCC);                                
            }
            else
            {
                gPoint iPoint = Variants.Variant2GPoint(PointOrObject);
                iPoint = WorldToCC.Transform(iPoint);
                PointOrObject = Variants.GPoint2Variant(iPoint);
            }
        }
        /// <summary>
        /// Mirror of WorldToCCS that applies User2WorldMatrix, with the same in-place rule for
        /// figures and replacement rule for points.
        /// </summary>
        public void CCSToWorld(ref object PointOrObject)
        {
            if (Document == null)
                return;
            MiviTro.Geometry.Matrix CCToWorld = Document.User2WorldMatrix;
            if (PointOrObject is IxveVo.vdFigure)
            {
                MiviTro.Professional.vdPrimaries.vdFigure efig = ((PointOrObject as IxveVo.vdFigure).WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure);
                if (efig != null) efig.Transformby(CCToWorld);
            }
            else
            {
                gPoint iPoint = Variants.Variant2GPoint(PointOrObject);
                iPoint = CCToWorld.Transform(iPoint);
                PointOrObject = Variants.GPoint2Variant(iPoint);
            }
        }
        public bool GetString(ref string String)
        {
            if (Document == null)
                return false;
            // The ref string is overwritten even when the user gives no string, so a false return
            // leaves it null.
            String = Document.ActionUtility.getUserString();
            return String != null;
        }
        /// <summary>
        /// Because getUserInt writes through an out parameter, IntValue is overwritten even when
        /// the status is not Succeeded and false is returned.
        /// </summary>
        public bool GetInt(ref int IntValue)
        {
            if (Document == null)
                return false;
            if (Document.ActionUtility.getUserInt(out IntValue) != MiviTro.Actions.StatusCode.Succeeded)
                return false;
            return true;
        }
        /// <summary>
        /// As with GetInt, RealValue is always assigned by getUserDouble, even on failure.
        /// </summary>
        public bool GetReal(ref double RealValue)
        {
            if (Document == null)
                return false;
            if (Document.ActionUtility.getUserDouble(out RealValue) != MiviTro.Actions.StatusCode.Succeeded)
                return false;
            return true;
        }
        /// <summary>
        /// Intersects line P1–P2 with line P3–P4 in 3D, and returns null when IntersectionLL3D
        /// reports 0. Option then filters the point: 0 accepts it as is, 1 requires PointOnLine3d
        /// to accept it for both P1–P2 and P3–P4, 4 only for P1–P2, and 5 only for P3–P4. Any other
        /// value, including 2 and 3, accepts the point like 0.
        /// </summary>
        public object geomInters(short Option, object p1, object p2, object p3, object p4)
        {
            gPoint P1 = Variants.Variant2GPoint(p1);
            gPoint P2 = Variants.Variant2GPoint(p2);
            gPoint P3 = Variants.Variant2GPoint(p3);
            gPoint P4 = Variants.Variant2GPoint(p4);
            // IntersectionLL3D writes its result into this preallocated point, which is then
            // converted to a variant.
            gPoint ptInt = new gPoint();
            if (Globals.IntersectionLL3D(P1, P2, P3, P4, ptInt) == 0)
                return null;
            object ret = Variants.GPoint2Variant(ptInt);
            switch (Option)
            {
                case 0:
                    return ret;
                case 1:
                    if (Globals.PointOnLine3d(P3, P4, ptInt) && Globals.PointOnLine3d(P1, P2, ptInt))
                        return ret;
                    break;
                case 4:
                    if (Globals.PointOnLine3d(P1, P2, ptInt))
                        return ret;
                    break;
                case 5:
                    if (Globals.PointOnLine3d(P3, P4, ptInt))
                        return ret;
                    break;
                default:
                    return ret;
            }
            return null;
        }
        /// <summary>
        /// Moves from p1 by angle and distance through the static gPoint.Polar.
        /// </summary>
        public object geomPolar(object p1, double angle, double distance)
        {
            return Variants.GPoint2Variant(gPoint.Polar(Variants.Variant2GPoint(p1), angle, distance));
        }
        /// <summary>
        /// Straight-line distance that includes the z difference.
        /// </summary>
        public double geomDistance(object p1, object p2)
        {
            return gPoint.Distance3D(Variants.Variant2GPoint(p1), Variants.Variant2GPoint(p2));
        }
        /// <summary>
        /// Angle from p1 to p2 as computed by Globals.GetAngle.
        /// </summary>
        public double geomAngle(object p1, object p2)
        {
            return Globals.GetAngle(Variants.Variant2GPoint(p1), Variants.Variant2GPoint(p2));
        }
        /// <summary>
        /// Only curve entities are accepted; any other figure gives null. The points Divide returns
        /// for NumSegments are packed into one variant array.
        /// </summary>
        public object geomDivide(IxveVo.vdFigure entity, int NumSegments)
        {
            vdCurve  curve = entity.WrapperObject as vdCurve;
            if (curve == null)
                return null;
            return Variants.GPoints2Variant(curve.Divide(NumSegments));
        }
        /// <summary>
        /// Same curve check as geomDivide; the points come from the curve's own geomMeasure for the
        /// given Length.
        /// </summary>
        public object geomMeasure(IxveVo.vdFigure entity, double Length)
        {
            vdCurve curve = entity.WrapperObject as vdCurve;
            if (curve == null)
                return null;
            return Variants.GPoints2Variant(curve.geomMeasure(Length));
        }
        /// <summary>
        /// Converts the variant array to a gPoints list and returns the Area that list computes.
        /// </summary>
        public double geomAreaFromPoints(object PointArray)
        {
            MiviTro.Geometry.gPoints polypoints = Variants.Variant2GPoints(PointArray);            
            return polypoints.Area();
        }
        /// <summary>
        /// The argument order differs from the call: the tested point comes first here, but it is
        /// passed last to PointOnLine3d.
        /// </summary>
        public bool PointOnLine(object point, object LineP1, object LineP2)
        {
            gPoint p1 = Variants.Variant2GPoint(LineP1);
            gPoint p2 = Variants.Variant2GPoint(LineP2);
            gPoint p = Variants.Variant2GPoint(point);
            return Globals.PointOnLine3d(p1, p2, p);
        }
        /// <summary>
        /// Builds a temporary polyline from the list; it is never added to the document.
        /// PointsArray must be a cvdxyzlist, otherwise the cast yields null and the foreach throws.
        /// </summary>
        public IxveVo.vdxyzlist OffsetPoints(IxveVo.vdxyzlist PointsArray, object SideToOffset, double OffsetDistance)
        {
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList = new MiviTro.Geometry.Vertexes();
            foreach (MiviTro.Geometry.gPoint p in (PointsArray as cvdxyzlist).Wrapper)
                polyline.VertexList.Add(p);
            MiviTro.Geometry.gPoint SidePoint = Variants.Variant2GPoint(SideToOffset);
            // TestOffsetSide's result scales OffsetDistance, so its sign chooses the side; a
            // return of -1 with an OffsetDistance of 2 would request an offset of -2.
            double dist = polyline.TestOffsetSide(SidePoint) * OffsetDistance;
            vdCurves curveArray = polyline.getOffsetCurve(dist);
            // Only the first offset curve is used, and it is read as a vdPolyline; an empty or
            // null result gives null.
            if (curveArray == null || curveArray.Count == 0)
                return null;
            gPoints retval = new gPoints();
            foreach (MiviTro.Geometry.Vertex v in (curveArray[0] as vdPolyline).VertexList)
                retval.Add(v.VertexPoint);
            return new cvdxyzlist (retval);            
        }
        /// <summary>
        /// Converts checkPoint from user to world coordinates, then projects it to pixel
        /// coordinates for the screen hit test, and separately maps it into view coordinates. Only
        /// the first snap point found is returned.
        /// </summary>
        public bool getOsnapPoint(object checkPoint, object referencePoint, short osnap, ref object retPoint)
        {
            if (Document == null)
                return false;
            
            // Cleared before the search, so every false return from here on leaves retPoint null.
            retPoint = null;

            MiviTro.Geometry.gPoint iPoint = Document.User2WorldMatrix.Transform(Variants.Variant2GPoint(checkPoint));
            iPoint = Document.World2PixelMatrix.projectTransform(iPoint);
            
            // Pixel coordinates are truncated, not rounded: (120.8, 45.3) becomes (120, 45).
            Point screenPoint = new Point((int)iPoint.x, (int)iPoint.y);

            MiviTro.Geometry.gPoint viewPoint = Document.User2WorldMatrix.Transform(Variants.Variant2GPoint(checkPoint));
            viewPoint = Document.World2ViewMatrix.Transform(viewPoint);

            // Without a reference point the view reference stays at the default gPoint passed to
            // GetOsnapPoints.
            MiviTro.Geometry.gPoint viewRefPoint = new MiviTro.Geometry.gPoint();
            if (referencePoint != null)
            {
                viewRefPoint = Document.User2WorldMatrix.Transform(Variants.Variant2GPoint(referencePoint));
                viewRefPoint = Document.World2ViewMatrix.Transform(viewRefPoint);
            }

            // The osnap short is cast straight to OsnapMode, so callers must use that enum's
            // numeric values; the pick box size comes from the active render's scaled pick size.
            MiviTro.Geometry.OsnapPoints osnapPoints= Document.ActiveLayOut.GetOsnapPoints(screenPoint, Document.ActiveActionRender.GlobalProperties.PickSizeScaled,viewPoint,viewRefPoint,(MiviTro.Geometry.OsnapMode)osnap,null,false);           
            if (osnapPoints == null || osnapPoints.Count == 0)
                return false;
            
            retPoint = Variants.GPoint2Variant(osnapPoints[0]);

            return true;
        }
        /// <summary>
        /// Needs a selected document, because the undo history and layout are used without a null
        /// check. Both entities must implement IvdFillet and are then read as vdCurve.
        /// </summary>
        public bool Fillet2ObjectsRadius(double Radius, IxveVo.vdFigure Entity1, object Entity1_Point, IxveVo.vdFigure Entity2, object Entity2_Point, ref IxveVo.vdArc newArcObject)
        {
            if (Entity1 == null || Entity2 == null)
                return false;            
            if ((Entity1.WrapperObject is IvdFillet) ==false || (Entity2.WrapperObject is IvdFillet) == false)
                return false;
            vdCurve f1 = (vdCurve)Entity1.WrapperObject;
            vdCurve f2 = (vdCurve)Entity2.WrapperObject;
            gPoint P1 = Variants.Variant2GPoint(Entity1_Point);
            gPoint P2 = Variants.Variant2GPoint(Entity2_Point);

            // Pick points are projected onto their curves; the fillet works from these closest
            // points, not from the raw picks.
            gPoint origF1 = f1.getClosestPointTo(P1);
            gPoint origF2 = f2.getClosestPointTo(P2);
            if (origF1 == null || origF2 == null)
                return false;
            IvdFillet iFillet = (IvdFillet)f1;
            f1.Invalidate();
            f2.Invalidate();
            // Every change made by the fillet, and the new arc, falls between StoreUndoGroup(true)
            // and StoreUndoGroup(false), so one undo reverses them all; the closing call also runs
            // when Fillet fails.
            Document.UndoHistory.StoreUndoGroup(true);
            vdArc newArc;

            // f2 is passed by ref, so Fillet may replace the second curve object.
            bool retVal = iFillet.Fillet(Radius, ref f2, origF1, origF2, out newArc);
             
            if (retVal)
            {
                // A successful fillet can produce no arc; then only the two curves are redrawn and
                // newArcObject stays unchanged.
                if (newArc != null)
                {
                    newArc.Invalidate();
                    Document.ActionLayout.Entities.AddItem(newArc);
                    newArcObject = new cvdArc(newArc);
                }
                f1.Invalidate();
                f2.Invalidate();
            }

            Document.UndoHistory.StoreUndoGroup(false);
            return retVal;
        }
        /// <summary>
        /// The raster format is chosen from the file name through RasterType; exceptions from Save
        /// are not caught here and reach the caller.
        /// </summary>
        public bool ExportPictureToFile(object Picture, string FileName)
        {
            Bitmap bmp = (Bitmap)IxreNia.STDOLE.Utilities.IPictureDispToBitmap(Picture);
            if (bmp == null)
                return false;
            bmp.Save(FileName, MiviTro.Render.ImageBind.RasterType(FileName));
            return true;
        }
        public object GetArcEndAngle(object Center, object Radius, object StartAngle)
        {
            if (Document == null)
                return null;

            gPoint iCenter = Variants.Variant2GPoint(Center);
            // Radius and StartAngle must hold boxed doubles: an unboxing cast from object throws
            // InvalidCastException for a boxed int or float.
            double iRadius = (double)Radius;
            double iStart = (double)StartAngle;
            // The arc action is added to the document, and WaitToFinish blocks until the user ends
            // it; its Value is returned only when the status is Succeeded.
            ActionArc iArc = new ActionArc(iCenter, iRadius, iStart, Document.ActiveLayOut);
            Document.ActionAdd(iArc);
            if (iArc.WaitToFinish() == MiviTro.Actions.StatusCode.Succeeded)
                return iArc.Value;
            return null;
        }
        public object GetArcEndAngle2(object Center, object Radius, object StartAngle)
        {
            if (Document == null)
                return null;

            gPoint iCenter = Variants.Variant2GPoint(Center);
            double iRadius = (double)Radius;
            double iStart = (double)StartAngle;
            // Same flow as GetArcEndAngle, but with the clockwise arc action.
            ActionArcClockWise iArc = new ActionArcClockWise(iCenter, iRadius, iStart, Document.ActiveLayOut);
            Document.ActionAdd(iArc);
            if (iArc.WaitToFinish() == MiviTro.Actions.StatusCode.Succeeded)
                return iArc.Value;
            return null;
        }
        public object GetCircleRad(object referencePoint)
        {
            if (Document == null)
                return null;
            // Runs the circle action around the reference point and returns its Value only on
            // Succeeded.
            ActionCircle jCircle = new ActionCircle(Variants.Variant2GPoint(referencePoint), Document.ActiveLayOut);
            Document.ActionAdd(jCircle);
            if (jCircle.WaitToFinish() == MiviTro.Actions.StatusCode.Succeeded)
                return jCircle.Value;
            return null;
        }
        public object GetExtrusionVector(object p1, object p2, object p3)
        {
            Vector normal = new Vector();
            // Returns the normal of the plane through the three points, or null when
            // CalculateNormal3P reports failure.
            if (Vector.CalculateNormal3P(Variants.Variant2GPoint(p1), Variants.Variant2GPoint(p2), Variants.Variant2GPoint(p3), out normal) == false)
                return null;
            return Variants.GPoint2Variant(normal);
        }
        public bool ModifyLineType(int LineTypeId, string Description, int NumOfDashElements, object DashedElements)
        {
            if (Document == null)
                return false;

            // The numeric id is resolved against the document's line types; an id that resolves to
            // nothing gives false.
            vdLineType ltToChange = OpenVDF.StreamReader.ConvertFromVDF(LineTypeId, Document.LineTypes);
            if (ltToChange == null)
                return false;
            ltToChange.Comment = Description;
            DoubleArray doubles = Variants.Variant2Doubles(DashedElements);
            MiviTro.Render.LineTypeSegments elems = new MiviTro.Render.LineTypeSegments();
            // The new dash list has exactly one segment per value in DashedElements and replaces
            // the old segments as a whole.
            foreach (double dbl in doubles)
                elems.AddItem(new MiviTro.Render.LineTypeSegment(dbl));
            ltToChange.Segments = elems;
            return true;
        }
        /// <summary>
        /// Inverse of ModifyLineType: the dash count comes from the segment list, and each DashLen
        /// is copied in order into the returned variant array.
        /// </summary>
        public bool GetLineTypeProperties(int LineTypeId, ref string Description, ref int NumOfDashElements, ref object DashedElements)
        {
            if (Document == null)            
                return false;
            
            vdLineType ltToGet = OpenVDF.StreamReader.ConvertFromVDF(LineTypeId, Document.LineTypes);
            if (ltToGet == null)
                return false;
            Description = ltToGet.Comment;
            NumOfDashElements = ltToGet.Segments.Count;
            MiviTro.Geometry.DoubleArray doubles= new DoubleArray();
            foreach(MiviTro.Render.LineTypeSegment seg in ltToGet.Segments)
                doubles.Add(seg.DashLen);
            DashedElements = Variants.DoublesArray2Variant(doubles);
            return true;
        }
        /// <summary>
        /// Fills the three ref lists with TrueType, SHX and big-font names from the document; with
        /// no document all three keep their incoming values.
        /// </summary>
        public void GetFonts(ref object TTFList, ref object SHXList, ref object BigFontList)
        {
            if (Document == null)
                return;
            TTFList = Variants.StringsArray2Variant(Document.GetTTFFonts());
            SHXList = Variants.StringsArray2Variant(Document.GetSHXFonts());
            BigFontList = Variants.StringsArray2Variant(Document.GetBigSHXFonts());
        }
        /// <summary>
        /// With no document the input name is returned unchanged; if the document cannot resolve
        /// it, the result is null rather than the original name.
        /// </summary>
        public string FindFile(string FileName)
        {
            if (Document == null)
                return FileName;
            string outFilename = FileName;
            if (Document.FindFile(FileName, out outFilename) == false)
                return null;
            return outFilename;
        }
        /// <summary>
        /// precision is narrowed to short, and leading zeros are always suppressed.
        /// </summary>
        public string LReal2StringUnits(double Value, IxveVo.VdConstLunits unit, int precision)
        {
            LUnits LUnit = new LUnits((MiviTro.Geometry.LUnits.LUnitsSystem)unit, (short)precision, LUnits.LZeroSuppression.SuppressLeadingZero);
            return LUnit.FormatLength(Value);
        }
        /// <summary>
        /// Parses with the same unit settings that LReal2StringUnits uses for formatting.
        /// </summary>
        public double LStringUnits2Real(string StringValue, IxveVo.VdConstLunits unit, int precision)
        {
            LUnits LUnit = new LUnits((MiviTro.Geometry.LUnits.LUnitsSystem)unit, (short)precision, LUnits.LZeroSuppression.SuppressLeadingZero);
            return LUnit.LengthFromString(StringValue);
        }
        public string AReal2StringUnits(double Value, IxveVo.VdConstAunits unit, int precision, double @base, int Direction)
        {
            // Angles are formatted with no zero suppression, unlike the length methods.
            AUnits AUnit = new AUnits((MiviTro.Geometry.AUnits.AUnitsSystem)unit, (short)precision, AUnits.AZeroSuppression.SuppressNone);            
            return AUnit.FormatAngle (Value);
        }
        public double AStringUnits2Real(string StringValue, IxveVo.VdConstAunits unit, int precision, double @base, int Direction)
        {
            // Parses with the same angle unit settings used for formatting.
            AUnits AUnit = new AUnits((MiviTro.Geometry.AUnits.AUnitsSystem)unit, (short)precision, AUnits.AZeroSuppression.SuppressNone);
            return AUnit.AngleFromString(StringValue);
        }
        public object NormalizeVector(object vector)
        {
            // The variant is wrapped as a Vector, normalized in place and returned as a new
            // variant.
            Vector v = new Vector(Variants.Variant2GPoint(vector));
            v.Normalize();
            return Variants.GPoint2Variant(v);
        }
        public object geomMidPoint(object Point1, object Point2)
        {
            // Returns the point halfway between the two inputs.
            return Variants.GPoint2Variant(gPoint.MidPoint(Variants.Variant2GPoint(Point1), Variants.Variant2GPoint(Point2)));
        }
        public bool geom3PointCenter(object Point1, object Point2, object Point3, ref object PCenter)
        {
            // Writes the circle center through the ref parameter only when getCircleCenFrom3Pts
            // returns one; otherwise PCenter keeps its value and false is returned.
            gPoint cen = Globals.getCircleCenFrom3Pts(Variants.Variant2GPoint(Point1), Variants.Variant2GPoint(Point2), Variants.Variant2GPoint(Point3));
            if (cen == null)
                return false;
            PCenter = Variants.GPoint2Variant(cen);
            return true;
        }
        /// <summary>
        /// The polyline is bound to the document with SetUnRegisterDocument and given document
        /// defaults before the join. If JoinEntities returns nothing, null is returned and the
        /// selection is left as it was. SelectionSet must be a cvdSelection.
        /// </summary>
        public IxveVo.vdPolyline JoinSelection(IxveVo.vdSelection SelectionSet, double equality)
        {
            if (Document == null)
                return null;
            vdPolyline polyline = new vdPolyline();
            polyline.SetUnRegisterDocument(Document);
            ((vdPrimary)polyline).setDocumentDefaults();
            vdSelection selSet = (SelectionSet as cvdSelection).Wrapper;
            vdEntities joinedEnts = polyline.JoinEntities(selSet, equality);
            if (joinedEnts.Count == 0)
                return null;
            // On success the selection is emptied and refilled with the entities JoinEntities
            // returned.
            selSet.RemoveAll();
            // The lock-layer flags are pushed only for the AddRange call and popped right after
            // it; the Push and Pop must stay paired.
            Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.Entities | vdDocument.LockLayerMethodEnum.Group | vdDocument.LockLayerMethodEnum.GridUcsIcon | vdDocument.LockLayerMethodEnum.XYPoint | vdDocument.LockLayerMethodEnum.ConstCircle | vdDocument.LockLayerMethodEnum.LinearDim);
            selSet.AddRange(joinedEnts, vdSelection.AddItemCheck.Nothing);
            Document.LockLayerMethodStack.Pop();
            // The joined polyline is added to the action layout only after the selection has been
            // updated.
            Document.ActionLayout.Entities.AddItem(polyline);            
            return new cvdPolyline(polyline);
        }
        /// <summary>
        /// Both figures must wrap a vdCurve; otherwise an exception is thrown, not null returned.
        /// </summary>
        public IxveVo.vdPolyface Generate3dPathSection(IxveVo.vdFigure path, IxveVo.vdFigure section, object SectionBasePoint, int CurveResolution, double sectionscale)
        {
            if (Document == null)
                return null;
            vdCurve isecurve;
            if (section.WrapperObject is vdCurve)
                isecurve = (vdCurve)section.WrapperObject;
            else 
                throw new Exception("Section object must derive from vdCurve class");
            vdCurve pathcurve;
            if (path.WrapperObject is vdCurve)
                pathcurve = (vdCurve)path.WrapperObject;
            else
                throw new Exception("Path object must derive from vdCurve class");
            gPoint sBasePt = Variants.Variant2GPoint(SectionBasePoint);
            // The section base point is taken in user coordinates and mapped to world coordinates
            // before generation.
            sBasePt = Document.User2WorldMatrix.Transform(sBasePt);
            vdPolyface iFace = new vdPolyface();
            iFace.SetUnRegisterDocument(Document);
            ((vdPrimary)iFace).setDocumentDefaults();
            // The polyface is added to the layout only when generation succeeds; on failure null
            // is returned and nothing is added.
            if (iFace.Generate3dPathSection(pathcurve, isecurve, sBasePt, CurveResolution, sectionscale)== false)
                return null;
            Document.ActionLayout.Entities.AddItem(iFace);
            return new cvdPolyface(iFace);            
        }
        /// <summary>
        /// Static file lookup, so no document is needed.
        /// </summary>
        public object GetFileProperties(string FileName)
        {
            vdFileProperties fProps = MiviTro.Professional.vdObjects.vdDocument.GetFileProperties(FileName);
            if (fProps == null)
                return null;
            StringArray arr = new StringArray();
            foreach (string filpropStr in fProps.CustomProperties)
            {
                // Each custom property must look like name=value: "Scale=1:50" adds "Scale" and
                // "1:50", while "a=b=c" or a text with no '=' is skipped. The result is one flat
                // array that alternates names and values.
                string []multStr = filpropStr.Split('=');
                if (multStr != null && multStr.Length == 2)
                {
                    arr.AddItem(multStr[0]);
                    arr.AddItem(multStr[1]);
                }
            }
            return Variants.StringsArray2Variant(arr);
        }
        public double geomPI
        {
            // Fixed literal with 13 decimal places, not Math.PI.
            get { return 3.1415926535898; }
        }
        /// <summary>
        /// Forwards to Globals.FixAngle and returns its result unchanged.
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
        /// Forwards to vdfReader.ConvertString.
        /// </summary>
        public string ConvertString(string str)
        {
            return vdfReader.ConvertString(str);
        }
        /// <summary>
        /// Both entities must wrap a vdCurve, or null is returned; intersection points are
        /// collected in intPts and returned only when IntersectWith reports true.
        /// </summary>
        public object IntersectWith(IxveVo.vdFigure SourceEntity, IxveVo.vdFigure WithEntity, IxveVo.VdConstInters intersectOption, int FlagEx)
        {
            vdCurve f1;
            vdCurve f2;
            gPoints intPts = new gPoints();

            if (SourceEntity.WrapperObject is vdCurve == false)
                return null;
            if (WithEntity.WrapperObject is vdCurve == false)
                return null;
            f1 = (vdCurve)SourceEntity.WrapperObject;
            f2 = (vdCurve)WithEntity.WrapperObject;
            if ((f1 as MiviTro.Professional.vdPrimaries.vdFigure).IntersectWith(f2, intersectOption, intPts))
                return Variants.GPoints2Variant(intPts);
            return null;
        }
        public IxveVo.VdConstLineWeight GetLineWeightDlg(IxveVo.VdConstLineWeight defaultValue)
        {
            if (Document == null)
                return defaultValue;
            // The line weight is cast between the COM enum and the library enum in both
            // directions, so the two enums must share numeric values.
            return (IxveVo.VdConstLineWeight)(new VdrawDialogs(Document,Document.ActiveActionControl)).GetLineWeightDlg((vdConstants.VdConstLineWeight)defaultValue);
        }
        public short GetColorDlg(short EnableExtraButtons, short colorNo, string ButtonCaption)
        {
            if (Document == null)
                return colorNo;
            // Builds a temporary color that uses the document palette and the requested index, so
            // the dialog opens on that color.
            VdrawDialogs dialog = new VdrawDialogs(Document,Document.ActiveActionControl);
            cvdColor colr = new cvdColor(new vdColor());
            colr.Wrapper.Palette = Document.Palette;
            colr.ColorIndex = colorNo;
            cvdColor retValColor = null;
            // The dialog flag is the inverse of EnableExtraButtons: 0 passes true and any other
            // value passes false.
            if (EnableExtraButtons == 0)
                retValColor = new cvdColor(dialog.GetColorDlg(colr.Wrapper, true));
            else
                retValColor = new cvdColor(dialog.GetColorDlg(colr.Wrapper, false));
            if (retValColor != null)
                return retValColor.ColorIndex;
            return colorNo;
        }
        public IxveVo.vdColor GetColorDlgEx(short Flag, short EnableExtraButtons,IxveVo.vdColor incolor, string ButtonCaption)
        {
             if (Document == null)
                return null;
            VdrawDialogs dialog = new VdrawDialogs(Document,Document.ActiveActionControl);
            // incolor must be a cvdColor, otherwise the cast throws InvalidCastException.
            cvdColor colr = (cvdColor)incolor;
            return new cvdColor(dialog.GetColorDlg(colr.Wrapper));                        
        }
        public int GetLineTypeDlg(int defaultValue, bool addLayerLType)
        {
            if (Document == null)
                return defaultValue;
            VdrawDialogs dialog = new VdrawDialogs(Document,Document.ActiveActionControl);
            // The id is turned into a line type for the dialog, and the chosen line type is turned
            // back into an id against the same collection.
            vdLineType lt = OpenVDF.StreamReader.ConvertFromVDF(defaultValue,Document.LineTypes);
            return OpenVDF.StreamReader.ConvertToVDF(dialog.GetLineTypeDlg(lt, addLayerLType), Document.LineTypes);
        }
        public string GetHatchPatternDlg(string defaultValue)
        {
            if (Document == null)
                return defaultValue;
            VdrawDialogs dialog = new VdrawDialogs(Document,Document.ActiveActionControl);
            // The default name is looked up through a new cvdDocument wrapper; an unknown name
            // opens the dialog with nothing preselected.
            cvdHatchPattern tmpPattern = ((IxveVo.vdDocument)new cvdDocument(Document)).HatchPatterns.FindName(defaultValue) as cvdHatchPattern;
            cvdHatchPattern retPattern = null;
            if (tmpPattern == null)              
                retPattern =new cvdHatchPattern(dialog.GetHatchPatternDlg(null)) ;
            else
                retPattern = new cvdHatchPattern(dialog.GetHatchPatternDlg(tmpPattern.Wrapper));
            // Null is returned when the dialog gives back no pattern; otherwise the chosen
            // pattern's name is returned.
            if (retPattern == null || retPattern.Wrapper == null)
                return null;
            return retPattern.Name;
        }
        /// <summary>
        /// Opens the osnap dialog for the current document and returns nothing to the caller.
        /// </summary>
        public void GetOsnapDialog()
        {
            if (Document == null)
                return;
            VdrawDialogs dialog = new VdrawDialogs(Document,Document.ActiveActionControl);
            dialog.GetOsnapDialog();
        }
        /// <summary>
        /// Opens the multi-view dialog for the current document; with no document it does nothing.
        /// </summary>
        public void GetMultiViewDialog()
        {
            if (Document == null)
                return;
            VdrawDialogs dialog = new VdrawDialogs(Document,Document.ActiveActionControl);
            dialog.GetMultiViewDialog();
        }
    }
}

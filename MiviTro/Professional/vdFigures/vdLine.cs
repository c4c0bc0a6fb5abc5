using System;
using System.Collections.Generic;
using System.Xml.XPath;
using System.Resources;
using System.Runtime.Serialization.Formatters.Binary;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Drawing;
using System.Drawing.Design;
using System.ComponentModel;
using MiviTro.Professional.PropertyList;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.Geometry;
using IBaseObject = MiviTro.Serialize.IBaseObject;
using MiviTro.Professional.Constants;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Generics;

using MiviTro.Render;
using MiviTro.Geometry.Offset;
using System.Runtime.CompilerServices;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    ///  Represents the MiviTro LINE entity.
    /// </summary>
    /// <remarks>
    ///  Represents a segment which is defined by start point/end point. It is usually used to represent a straight line but
    ///  it also can be used to represent a "construction" line while developing designs and drawings.
    /// </remarks>
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLine))]
    [ComVisible(true)]
    [Guid("F42A0639-709A-453B-AE4C-A79F35D99A43")]
    public class vdLine : vdCurve, IvdLine, ISegment
    {
        public const string classname = "vdLine";
        private gPoint mStartPoint;
        private gPoint mEndPoint;
        /// <summary>
        /// Constructor of vdLine object.
        /// </summary>
        /// <param name="doc">The vdDocument owner of the vdLine.</param>
        public vdLine(vdDocument doc)
            : this()
        {
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }


        /// <summary>
        /// Constructor of vdLine object.
        /// </summary>
        /// <param name="doc">The vdDocument owner of the vdLine.</param>
        /// <param name="startpoint">The vdLine's start point.</param>
        /// <param name="endpoint">The vdLine's end point.</param>
        public vdLine(vdDocument doc, gPoint startpoint, gPoint endpoint)
            : this(doc)
        {

            this.StartPoint = startpoint;
            this.EndPoint = endpoint;

        }
        /// <summary>
        /// Constructor of vdLine object.
        /// </summary>
        public vdLine()
            : base()
        {

        }


        /// <summary>
        /// Constructor of vdLine object.
        /// </summary>
        /// <param name="startpoint">The vdLine's start point.</param>
        /// <param name="endpoint">The vdLine's end point.</param>
        public vdLine(gPoint startpoint, gPoint endpoint)
            : base()
        {
            this.mStartPoint = new gPoint(startpoint);
            this.mEndPoint = new gPoint(endpoint);
        }

        /// <summary>
        /// Gets the Entity Coordinate System (ECS) matrix to transform an object from ECS to WCS.
        /// </summary>
        /// <value>
        /// Gets the Entity Coordinate System (ECS) matrix to transform an object from ECS to WCS.
        /// </value>
        /// <exception cref="vdGeneralException">Msg_Null_Parameter</exception> 
        /// <exception cref="vdGeneralException">Msg_InverseMatrix_Failed</exception> 
        public override Matrix ECSMatrix
        {
            get
            {
                // A default extrusion (0,0,1) means ECS equals WCS, so identity is returned and
                // nothing is cached. Any other extrusion builds the matrix once and reuses the
                // cached one after that.
                if (ExtrusionVector.Is001()) return Matrix.Identity;
                if (mEcsMatrix != null)
                    return mEcsMatrix;
                mEcsMatrix = new Matrix();
                mEcsMatrix.ApplyECS2WCS(this.ExtrusionVector);
                return mEcsMatrix;
            }
        }

        /// <summary>
        ///  Gets the minimum bounding box of the vdLine.
        /// </summary>
        /// <remarks>
        ///  The minimum bounding box of the vdLine is the maximum coordinates minimum coordinates of the
        ///  two line's end points.
        /// </remarks>
        public override MiviTro.Geometry.Box BoundingBox
        {
            get
            {
                // Double-checked locking lets the cached box be read without a lock. Only a
                // rebuild locks, and the check is repeated inside the lock so two threads do not
                // both add points.
                if (mBoundBox.IsEmpty)
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            if (!ExtrusionVector.Is001())
                            {
                                mSamplePoints = GetSamplePointsThis(0, 0);
                                mBoundBox.AddPoints(mSamplePoints);
                            }
                            else
                            {
                                mBoundBox.AddPoint(this.StartPoint);
                                mBoundBox.AddPoint(this.EndPoint);
                            }

                            // The box is widened by half of the larger of pen width and linetype
                            // height, so thick or patterned strokes stay inside it.
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2);

                            mBoundBox.ExpandBy(Thickness);
                            mBoundBox.TransformBy(ECSMatrix);
                        }
                        return mBoundBox;
                    }
                else return mBoundBox;

            }
        }
        /// <summary>
        /// Gets and sets the start point of the vdLine.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("StartPoint")]
        [GlobalizedDescription("Get/Set the start point of the vdLine object.")]
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [ScriptSerialize()]
        public gPoint StartPoint
        {
            get
            {
                if (mStartPoint == null)
                    mStartPoint = new gPoint();
                return mStartPoint;
            }
            set
            {
                // Setting an equal value does nothing, so no history entry or modify events are
                // raised. A before-modify handler that answers false cancels the change.
                if (StartPoint.AreEqual(value))
                    return;
                if (!RaiseOnBeforeModify("StartPoint",value))
                      return;
                AddHistory("StartPoint", value);
                // The value is copied into the existing point rather than stored by reference, so
                // a caller changing its point later does not move the line.
                StartPoint.CopyFrom(value);
                RaiseOnAfterModify("StartPoint");
            }
        }
        /// <summary>
        /// Gets and sets the end point of the vdLine.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("EndPoint")]
        [GlobalizedDescription("Get/Set the end point of the vdLine object.")]
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [ScriptSerialize()]
        public gPoint EndPoint
        {
            get
            {
                if (mEndPoint == null)
                    mEndPoint = new gPoint();
                return mEndPoint;
            }
            set
            {
                if (EndPoint.AreEqual(value))
                    return;
                if (!RaiseOnBeforeModify("EndPoint", value))
                    return;
                AddHistory("EndPoint", value);
                EndPoint.CopyFrom(value);
                RaiseOnAfterModify("EndPoint");
            }
        }
      
        /// <summary>
        ///  Gets whether the object with which is compared, is a line with the same start end point end points 
        ///  of this. 
        /// </summary>
        /// <param name="obj">Th object which is compted with the vdLine.</param>
        /// <returns>
        /// Returns true if the object with which is compared is equal to this, otherwise false.
        /// </returns>
        public bool AreSegmentEqual(object obj)
        {
            if (obj == null) return false;
            vdLine other = obj as vdLine;
            if (other == null) return false;
            if (this.StartPoint.AreEqual(other.StartPoint, Globals.DefaultPointEquality) &&
                this.EndPoint.AreEqual(other.EndPoint, Globals.DefaultPointEquality))
                return true;
            return false;
        }

        /// <summary>
        /// Tests the side of a point regarding to Curve.
        /// </summary>
        /// <param name="pt">Point to test.</param>
        public override double TestOffsetSide(gPoint pt)
        {
            Matrix mat = ECSMatrix.GetInvertion();

            if (Globals.isLeft(mat.Transform(this.StartPoint),
                                mat.Transform(this.EndPoint), mat.Transform(pt)) < 0)
            {
                return (-1);
            }
            else return (1);
        }

        /// <summary>
        /// Gets the offset of this objects.
        /// </summary>
        /// <param name="offsetDist">Ofsset distance.</param>
        public override vdCollections.vdCurves getOffsetCurve(double offsetDist)
        {
            vdCollections.vdCurves res = new vdCurves();
            vdLine line = new vdLine();

            line.SetUnRegisterDocument(this.Document);
            line.MatchProperties(this);
            Vertexes list = new Vertexes();
            list.Add(new gPoint(this.StartPoint));
            list.Add(new gPoint(this.EndPoint));

            Matrix mat = this.ECSMatrix.GetInvertion();
            mat.Transform(list);

            vdArray<Vertexes> darray = OffsetStatic.Offset(list, offsetDist);
            if (darray != null && darray.Count == 1 && darray[0].Count == 2)
            {
                line.StartPoint = this.ECSMatrix.Transform(darray[0][0]);
                line.EndPoint = this.ECSMatrix.Transform(darray[0][1]);
                res.AddItem(line);
            }

            return res;
        }

        /// <summary>
        /// Applies a fillet or chamfer between two entities.
        /// </summary>
        /// <param name="Radius">Fillet radius. If 0 then chamfer is made.</param>
        /// <param name="withObject">The other entity to apply the fillet or the chamfer.</param>
        /// <param name="pointOnThis">Point on this to use as reference in fillet or chamfer computation.</param>
        /// <param name="pointOnWithObject">Point on the withObject to use as reference in fillet or chamfer computation.</param>
        /// <param name="arc">Result of fillet if radius is not 0. Otherwise result is null.</param>
        public bool Fillet(double Radius, ref vdCurve withObject, gPoint pointOnThis, gPoint pointOnWithObject, out vdArc arc)
        {
            double defaultPointEquality = Globals.DefaultPointEquality;
            double defaultLinearEquality = Globals.DefaultLinearEquality;
            // Fillet of two lines with radius 0 keeps the caller's tolerances; every other case
            // tightens both global equalities to 0.0001 for the duration of the call. Every exit
            // below must restore the saved values, which is why the early return and the retValue
            // label both reset them.
            if (Radius != 0 || !(withObject is vdLine))
            {
                Globals.DefaultPointEquality = 0.0001;
                Globals.DefaultLinearEquality = 0.0001;
            }
            bool res = false;
            arc = null;
            gPoint pointonthis = this.getClosestPointTo(pointOnThis);
            gPoint pointonwithobject = withObject.getClosestPointTo(pointOnWithObject);
            if (pointonthis == null || pointonwithobject == null)
            {
                Globals.DefaultPointEquality = defaultPointEquality;
                Globals.DefaultLinearEquality = defaultLinearEquality;
                return res;
            }

            // A reference point sitting exactly on an end point is moved 0.000002 inward along the
            // curve, so the side of the corner it picks is never ambiguous. The end point test
            // comes first, so on a zero-length line the end point branch wins.
            if (pointOnThis.AreEqual(this.getEndPoint(), Globals.DefaultPointEquality))
            { pointOnThis = getPointAtDist(Length() - 0.000002); }
            else if (pointOnThis.AreEqual(this.getStartPoint(), Globals.DefaultPointEquality))
            { pointOnThis = getPointAtDist(0.000002); }
            if (pointOnWithObject.AreEqual(withObject.getEndPoint(), Globals.DefaultPointEquality))
            { pointOnWithObject = withObject.getPointAtDist(withObject.Length() - 0.000002); }
            else if (pointOnWithObject.AreEqual(withObject.getStartPoint(), Globals.DefaultPointEquality))
            { pointOnWithObject = withObject.getPointAtDist(0.000002); }

            gPoint start, end;
            start = this.StartPoint;
            end = this.EndPoint;
            gPoint center = null;
            double radius = 0, startangle = 0, endangle = 0;
            Vector normal = new Vector();


            if (withObject is vdArc)
            {
                vdArc vdarc = (vdArc)withObject;
                gPoint arcCenter = vdarc.Center;
                double arcRadius = vdarc.Radius;
                double arcStartAngle = vdarc.StartAngle;
                double arcEndAngle = vdarc.EndAngle;
                Matrix WCS2ECS_ARC = vdarc.ECSMatrix.GetInvertion();
                start = WCS2ECS_ARC.Transform(start);
                end = WCS2ECS_ARC.Transform(end);

                // Both line ends must have the same z in the arc's ECS, meaning the line lies in a
                // plane parallel to the arc. Otherwise no fillet is tried and res stays false.
                if (!Globals.AreEqual(start.z, end.z, Globals.DefaultPointEquality))
                    goto retValue;
                //cannot fillet lines ,arcs not on the same plane

                pointonthis = WCS2ECS_ARC.Transform(pointonthis);
                // The arc's center is replaced by the origin because the line's points were
                // already moved into the arc's ECS, where the center lies at the origin.
                arcCenter = new gPoint();//Fillet.FilletLineArc is on the circle's plane

                pointonwithobject = WCS2ECS_ARC.Transform(pointonwithobject);
                res = MiviTro.Geometry.Fillet.FilletLineArc(Radius,//fillet radius
                                            ref start, //start and end are input and output parameters to the start and end of the line
                                            ref end,
                                            arcCenter, //center of arc
                                            arcRadius, //radius of arc
                                            ref arcStartAngle, //start and end of the arc, input and output parameters
                                            ref arcEndAngle,
                                            pointonthis, // a point on line for the angle to be determined 
                                            pointonwithobject,// a point on arc for the angle to be determined
                                            out center,// center of the filleted arc
                                            out radius, //filleted radius
                                            out startangle, //start and end of the filleted arc
                                            out endangle);
                // Only a successful fillet writes back the trimmed arc angles and moves the new
                // center back to WCS. The line ends are transformed back either way, because they
                // were changed to ECS copies above.
                if (res)
                {
                    vdarc.StartAngle = arcStartAngle;
                    vdarc.EndAngle = arcEndAngle;
                    center = vdarc.ECSMatrix.Transform(center);
                }
                start = vdarc.ECSMatrix.Transform(start);
                end = vdarc.ECSMatrix.Transform(end);
            }
            else if (withObject is vdLine)
            {

                vdLine vdline = (vdLine)withObject;
                gPoint start_, end_;
                start_ = vdline.StartPoint; end_ = vdline.EndPoint;
                // The defaults make the shared normal come from this line's start, its end and the
                // other line's end. When the lines meet, the intersection becomes the corner, and
                // each arm takes the end point that differs from the corner, so the three points
                // stay distinct.
                gPoint start__ = start, end__ = end_, end_1 = end;
                Matrix m = new Matrix();

                //find out the normal shared by the polylines and intesection
                gPoint intersection1 = new gPoint();
                if (Globals.IntersectionLL3D(start, end, start_, end_, intersection1) != 0)
                {
                    end_1 = intersection1;
                    if (!end_1.AreEqual(start, Globals.DefaultPointEquality))
                        start__ = start;
                    else start__ = end;
                    if (!end_1.AreEqual(start_, Globals.DefaultPointEquality))
                        end__ = start_;
                    else end__ = end_;
                }
                Vector.CalculateNormal3P(start__,
                            end_1, end__, out normal);
                // The normal is turned to the side of the other entity's extrusion, so the fillet
                // arc's angles are measured in the same sense as that entity's plane.
                if (normal.Dot(withObject.ExtrusionVector) < 0) normal *= -1;

                m.ApplyECS2WCS(normal);
                Matrix WCS2ECS_LINE = m.GetInvertion();

                start = WCS2ECS_LINE.Transform(start);
                end = WCS2ECS_LINE.Transform(end);
                start_ = WCS2ECS_LINE.Transform(start_);
                end_ = WCS2ECS_LINE.Transform(end_);

                // All four end points must share one z in the common plane. Each is compared with
                // this line's end z, so lines that cross in 3D but are not coplanar are rejected.
                if (!Globals.AreEqual(start.z, end.z, Globals.DefaultPointEquality) ||
                    !Globals.AreEqual(start_.z, end.z, Globals.DefaultPointEquality) ||
                    !Globals.AreEqual(end_.z, end.z, Globals.DefaultPointEquality))
                    goto retValue;//cannot fillet lines ,lines not on the same plane
                pointonthis = WCS2ECS_LINE.Transform(pointonthis);
                pointonwithobject = WCS2ECS_LINE.Transform(pointonwithobject);
                res = MiviTro.Geometry.Fillet.FilletLineLine(Radius,//fillet radius
                                            ref start, //start and end are input and output parameters to the start and end of the line
                                            ref end,
                                            ref start_, //start and end of the second line
                                            ref end_,
                                            pointonthis, // a point on line for the angle to be determined 
                                            pointonwithobject,
                                            out center,// center of arc
                                             out radius, //filleted radius
                                            out startangle, //start and end of the filleted arc
                                             out endangle);
                if (res)
                {
                    start_ = m.Transform(start_);
                    end_ = m.Transform(end_);
                    vdline.StartPoint = start_;
                    vdline.EndPoint = end_;
                    center = m.Transform(center);
                    // If the span from start angle to end angle is more than half a turn, the
                    // angles are swapped, so the fillet arc always covers the short way round the
                    // corner.
                    if (Globals.FixAngle(endangle - startangle) > Math.PI)
                    {
                        double temp_angle = endangle;
                        endangle = startangle;
                        startangle = temp_angle;
                    }
                }
                start = m.Transform(start);
                end = m.Transform(end);

            }

            if (res)
            {

                this.StartPoint = start;
                this.EndPoint = end;
                this.Update();
                withObject.Update();
                // A radius of 0 means chamfer-style trimming only, so arc stays null even on
                // success.
                if (radius != 0)
                {
                    arc = new vdArc();
                    arc.SetUnRegisterDocument(this.Document);
                    arc.MatchProperties(withObject);
                    arc.Center = center;
                    arc.Radius = radius;
                    arc.StartAngle = startangle;
                    arc.EndAngle = endangle;
                    // The new arc takes the other entity's extrusion vector, which matches the
                    // plane whose normal was turned toward it earlier.
                    arc.ExtrusionVector = (withObject.ExtrusionVector);
                    arc.Update();

                }
            }
        retValue:
            Globals.DefaultPointEquality = defaultPointEquality;
            Globals.DefaultLinearEquality = defaultLinearEquality;
            return res;
        }

        /// <summary>
        /// Split the vdLine into two vdLines at the specified point.
        /// </summary>
        /// <param name="point">The point to split at</param>
        /// <param name="newEntities">A list to add the two vdLines.</param>
        /// <returns>True is succeds otherwise false.</returns>
        public override bool Split(gPoint point, vdCollections.vdSelection newEntities)
        {
            // Splitting at either end point would give one zero-length piece, so those points are
            // refused before any work is done.
            if (Globals.AreEqualPoint(getStartPoint(), point)) return false;
            if (Globals.AreEqualPoint(getEndPoint(), point)) return false;
            if (!PointOnCurve(point, false)) return false;
            gPoint pt = getClosestPointTo(point);
            if (pt == null) return false;
            double p = getParamAtPoint(pt);
            double st = this.getStartParam();
            double en = this.getEndParam();

            gPoint start1 = new gPoint(this.mStartPoint);
            // getParamAtPoint already adds getFirstOffsetParam, and here it is added again before
            // getPointAtParam. The value handed on is the distance from the start plus twice that
            // offset.
            gPoint cutPt = getPointAtParam(p + this.getFirstOffsetParam());
            gPoint end2 = new gPoint(this.mEndPoint);

            vdLine etu1 = new vdLine();
            etu1.SetUnRegisterDocument(this.Document);
            etu1.MatchProperties(this);
            etu1.StartPoint = (start1);
            etu1.EndPoint = (cutPt);
            vdLine etu2 = new vdLine();
            etu2.SetUnRegisterDocument(this.Document);
            etu2.MatchProperties(this);
            etu2.StartPoint = (cutPt);
            etu2.EndPoint=(end2);

            // Pieces shorter than the linear tolerance are dropped. The method reports success
            // only when at least one piece was added.
            if (!Globals.AreEqual(etu1.Length(), 0.0, Globals.DefaultLinearEquality))
                newEntities.AddItem(etu1);
            if (!Globals.AreEqual(etu2.Length(), 0.0, Globals.DefaultLinearEquality))
                newEntities.AddItem(etu2);
            return newEntities.Count > 0;
        }

        /// <summary>
        /// Keeps start..p1 on this line and creates a new line p2..end. The two picks may be given
        /// in either order, because the parameters are swapped into ascending order. Once the
        /// parameters are found, the whole change is grouped as one undo step.
        /// </summary>
        public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
        {
            newEntity = null;
            gPoint pt1 = getClosestPointTo(p1);
            gPoint pt2 = getClosestPointTo(p2);
            // Both picks are tested before the undo group opens, so an early false never leaves a
            // group open. A point that is not on the line still throws from getParamAtPoint after
            // the group has opened.
            if (pt1 == null || pt2 == null) return false;

            double p1Param, p2Param;

            if (this.Document != null) this.Document.UndoHistory.StoreUndoGroup(true);

            p1Param = this.getParamAtPoint(pt1);
            p2Param = this.getParamAtPoint(pt2);
            double st = this.getStartParam();
            double en = this.getEndParam();
            if (p1Param > p2Param) //swap
            {
                double temp = p1Param;
                p1Param = p2Param;
                p2Param = temp;

            }
            gPoint start1, cut1;
            gPoint cut2, end2;
            start1 = new gPoint(this.mStartPoint);
            cut1 = this.getPointAtParam(p1Param + this.getFirstOffsetParam());
            cut2 = this.getPointAtParam(p2Param + this.getFirstOffsetParam());
            end2 = new gPoint(this.mEndPoint);

            this.StartPoint = (start1);
            this.EndPoint=  (cut1);
            this.Update();

            vdCollections.vdEntities container = this.Owner as vdCollections.vdEntities;
            vdLine etu = new vdLine();
            etu.SetUnRegisterDocument(this.Document);
            etu.MatchProperties(this);
            etu.StartPoint = (cut2);
            etu.EndPoint = end2;
            newEntity = etu;
            // A zero-length remainder is not returned or added to the owner. If this line itself
            // shrinks to zero length, it is flagged deleted instead of being removed.
            if (Globals.AreEqual(etu.Length(), 0.0, Globals.DefaultLinearEquality)) newEntity = null;
            if (container != null && newEntity != null) container.AddItem(  newEntity);
            if (Globals.AreEqual(this.Length(), 0.0, Globals.DefaultLinearEquality)) this.Deleted = (true);

            if (this.Document != null) this.Document.UndoHistory.StoreUndoGroup(false);
            return true;
        }

        /// <summary>
        /// Implements the IntersectWith method from MiviTro.Professional.vdPrimaries.vdFigure.
        /// </summary>
        /// <param name="pEntity">The object to intersect with this line. Can be a line or arc or circle or ellipse.</param>
        /// <param name="intersectOption">Can be either vdLayout.VdConstInters.VdIntExtendArg (extend the argument object),
        /// vdLayout.VdConstInters.VdIntExtendBoth (extend both objects) or vdLayout.VdConstInters.VdIntExtendThis 
        /// (extend only this).</param>
        /// <param name="intPoints">List to add any intersection points.</param>
        /// <returns>True if there is at least one intersection point with pEntity, otherwise false.</returns>
        public override bool IntersectWith(vdPrimaries.vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            if (pEntity == null) return false;
            if (pEntity is vdLine)
            {
                vdLine thatline = (pEntity as vdLine);

                // Both end points of the other line lie on this line's infinite extension, so the
                // lines are collinear. Here the result is the overlapping end points rather than
                // one crossing point, and intersectOption is ignored.
                if (Globals.AreEqual(Globals.distPointFromLine(thatline.StartPoint, this.StartPoint, this.EndPoint), 0.0, Globals.DefaultIntersectEquality)
                    && Globals.AreEqual(Globals.distPointFromLine(thatline.EndPoint, this.StartPoint, this.EndPoint), 0.0, Globals.DefaultIntersectEquality))
                {
                    gPoints pts = new gPoints();
                    if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, thatline.StartPoint)) pts.Add(thatline.StartPoint);
                    if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, thatline.EndPoint)) pts.Add(thatline.EndPoint);
                    if (Globals.PointOnLine3d(thatline.StartPoint, thatline.EndPoint, this.StartPoint)) pts.Add(this.StartPoint);
                    if (Globals.PointOnLine3d(thatline.StartPoint, thatline.EndPoint, this.EndPoint)) pts.Add(this.EndPoint);
                    pts.RemoveEqualPoints();
                    intPoints.AddRange(pts);
                    return pts.Count > 0;
                }

                gPoint intPoint = new gPoint();
                int result = Globals.IntersectionLL3D(this.StartPoint, this.EndPoint, thatline.StartPoint, thatline.EndPoint, intPoint);
                // IntersectionLL3D returns 0 when the infinite lines do not meet (parallel or
                // skew). Every option then reports no intersection.
                if (result == 0) return false;
                else if (intersectOption == VdConstInters.VdIntExtendBoth)
                {
                    intPoints.Add(intPoint);
                    intPoints.RemoveEqualPoints();
                    return true;
                }
                else if (intersectOption == VdConstInters.VdIntExtendArg)
                {
                    // With ExtendArg the other line may be extended, so the point only has to lie
                    // on this segment. ExtendThis is the mirror case.
                    if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, intPoint))
                    {
                        intPoints.Add(intPoint);
                        intPoints.RemoveEqualPoints();
                        return true;
                    }
                    else return false;
                }
                else if (intersectOption == VdConstInters.VdIntExtendThis)
                {
                    if (Globals.PointOnLine3d(thatline.StartPoint, thatline.EndPoint, intPoint))
                    {
                        intPoints.Add(intPoint);
                        intPoints.RemoveEqualPoints();
                        return true;
                    }
                    else return false;
                }
                else if (intersectOption == VdConstInters.VdIntOnBothOperands)
                {
                    if (Globals.PointOnLine3d(thatline.StartPoint, thatline.EndPoint, intPoint) &&
                        Globals.PointOnLine3d(this.StartPoint, this.EndPoint, intPoint))
                    {
                        intPoints.Add(intPoint);
                        intPoints.RemoveEqualPoints();
                        return true;
                    }
                    else return false;
                }
                return false;
            }
            else if (pEntity is vdCircle || pEntity is vdArc || pEntity is vdEllipse)
            {
                bool ptIsInside = false;
                gPoint pt1 = new gPoint(), pt2 = new gPoint();
                Matrix ecsMatrix = pEntity.ECSMatrix.GetInvertion();
                gPoint thatStartPoint = ecsMatrix.Transform(this.StartPoint);
                gPoint thatEndPoint = ecsMatrix.Transform(this.EndPoint);



                // Unless bit 1 of the global osnap flags is set, this line must lie in the curve's
                // plane (z = 0 in its ECS). A line out of that plane has no intersection.
                if ((vdOsnapPoints.globalFlags & 1) == 0)
                {
                    if (!Globals.AreEqual(thatStartPoint.z, 0, Globals.DefaultPointOnPlaneEquality) ||
                    !Globals.AreEqual(thatEndPoint.z, 0, Globals.DefaultPointOnPlaneEquality))
                        return false;
                }
                // Bit 2 drops the line so its lower end lies at z = 0. The planar intersection
                // then uses its projection, and getLineZatXY restores z along the shifted line.
                // For example, z values 5 and 8 become 0 and 3.
                if ((vdOsnapPoints.globalFlags & 2) == 2)
                {
                    double offZ = Math.Min(thatStartPoint.z, thatEndPoint.z);
                    thatStartPoint.z -= offZ;
                    thatEndPoint.z -= offZ;
                }


                gPoint center = new gPoint();
                if (pEntity is vdCircle)
                {
                    vdCircle circ = pEntity as vdCircle;
                    // In ECS the circle's center is the origin, so a fresh zero point is passed as
                    // the center. rootCount is the number of roots, 0 to 2, and pt2 is used only when
                    // rootCount > 1.
                    int rootCount = Globals.IntersectionLC2D(thatStartPoint, thatEndPoint, center, circ.Radius, pt1, pt2);
                    if (rootCount == 0) return false;
                    Globals.getLineZatXY(thatStartPoint,
                                            thatEndPoint,
                                            pt1);
                    if (rootCount > 1)
                        Globals.getLineZatXY(thatStartPoint,
                                            thatEndPoint,
                                            pt2);

                    gPoint WCS1 = circ.ECSMatrix.Transform(pt1);
                    gPoint WCS2 = circ.ECSMatrix.Transform(pt2);


                    // A full circle has nothing to extend, so ExtendThis behaves like ExtendBoth,
                    // and NoExtend behaves like ExtendArg.
                    if (intersectOption == VdConstInters.VdIntExtendBoth ||
                        intersectOption == VdConstInters.VdIntExtendThis)
                    {
                        intPoints.Add(WCS1);
                        if (rootCount > 1)
                            intPoints.Add(WCS2);
                        intPoints.RemoveEqualPoints();
                        return true;

                    }
                    else if (intersectOption == VdConstInters.VdIntExtendArg ||
                        intersectOption == VdConstInters.VdIntOnBothOperands)
                    {
                        if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 && Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else return false;
                }
                else if (pEntity is vdArc)
                {
                    vdArc arc = pEntity as vdArc;
                    int rootCount = Globals.IntersectionLC2D(thatStartPoint, thatEndPoint, center, arc.Radius, pt1, pt2);
                    if (rootCount == 0) return false;
                    Globals.getLineZatXY(thatStartPoint,
                                           thatEndPoint,
                                           pt1);
                    if (rootCount > 1)
                        Globals.getLineZatXY(thatStartPoint,
                                            thatEndPoint,
                                            pt2);

                    gPoint WCS1 = arc.ECSMatrix.Transform(pt1);
                    gPoint WCS2 = arc.ECSMatrix.Transform(pt2);

                    if (intersectOption == VdConstInters.VdIntExtendBoth)
                    {
                        intPoints.Add(WCS1);
                        if (rootCount > 1)
                            intPoints.Add(WCS2);
                        intPoints.RemoveEqualPoints();
                        return true;
                    }
                    else if (intersectOption == VdConstInters.VdIntExtendArg)
                    {
                        if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 && Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else if (intersectOption == VdConstInters.VdIntExtendThis)
                    {
                        // Arc angle tests use the ECS points pt1 and pt2, because center and
                        // angles are in the arc's ECS. The WCS copies are what get stored.
                        if (Globals.PointOnArc(center, arc.Radius, arc.StartAngle, arc.EndAngle, pt1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 && Globals.PointOnArc(center, arc.Radius, arc.StartAngle, arc.EndAngle, pt2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else if (intersectOption == VdConstInters.VdIntOnBothOperands)
                    {
                        if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS1) && Globals.PointOnArc(center, arc.Radius, arc.StartAngle, arc.EndAngle, pt1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 &&
                            Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS2) &&
                            Globals.PointOnArc(center, arc.Radius, arc.StartAngle, arc.EndAngle, pt2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else return false;

                }
                else if (pEntity is vdEllipse)
                {
                    vdEllipse el = pEntity as vdEllipse;
                    int rootCount = Globals.IntersectionLE2D(thatStartPoint,
                                                       thatEndPoint,
                                                       el.MajorLength,
                                                       el.MinorLength,
                                                       pt1, pt2);
                    if (rootCount == 0) return false;
                    Globals.getLineZatXY(thatStartPoint,
                                           thatEndPoint,
                                           pt1);
                    if (rootCount > 1)
                        Globals.getLineZatXY(thatStartPoint,
                                            thatEndPoint,
                                            pt2);

                    gPoint WCS1 = el.ECSMatrix.Transform(pt1);
                    gPoint WCS2 = el.ECSMatrix.Transform(pt2);

                    if (intersectOption == VdConstInters.VdIntExtendBoth)
                    {
                        intPoints.Add(WCS1);
                        if (rootCount > 1)
                            intPoints.Add(WCS2);
                        intPoints.RemoveEqualPoints();
                        return true;
                    }
                    else if (intersectOption == VdConstInters.VdIntExtendArg)
                    {
                        if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 && Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else if (intersectOption == VdConstInters.VdIntExtendThis)
                    {
                        if (Globals.PointOnEllipticArc(el.MajorLength, el.MinorLength, el.StartAngle, el.EndAngle, pt1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 && Globals.PointOnEllipticArc(el.MajorLength, el.MinorLength, el.StartAngle, el.EndAngle, pt2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else if (intersectOption == VdConstInters.VdIntOnBothOperands)
                    {
                        if (Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS1) &&
                            Globals.PointOnEllipticArc(el.MajorLength, el.MinorLength, el.StartAngle, el.EndAngle, pt1))
                        {
                            intPoints.Add(WCS1);
                            ptIsInside = true;
                        }
                        if (rootCount > 1 &&
                            Globals.PointOnLine3d(this.StartPoint, this.EndPoint, WCS2) &&
                            Globals.PointOnEllipticArc(el.MajorLength, el.MinorLength, el.StartAngle, el.EndAngle, pt2))
                        {
                            intPoints.Add(WCS2);
                            ptIsInside = true;
                        }
                        intPoints.RemoveEqualPoints();
                        return ptIsInside;
                    }
                    else return false;

                }
                else return false;

            }
            // For any other entity type the call is handed back to that entity with the roles
            // swapped. Extending "this" from its side means extending the argument from the other
            // side, so the two extend options are exchanged. Both and NoExtend are symmetric.
            if (intersectOption == VdConstInters.VdIntExtendThis) intersectOption = VdConstInters.VdIntExtendArg;
            else if (intersectOption == VdConstInters.VdIntExtendArg) intersectOption = VdConstInters.VdIntExtendThis;
            return pEntity.IntersectWith(this, intersectOption, intPoints);
        }
        /// <summary>
        /// Gets the Area of the vdLine object.
        /// </summary>
        /// <returns>The Area of the vdLine object which is allways 0.</returns>
        public override double Area()
        {
            return 0;
        }

        /// <summary>
        /// Gets the length of the vdLine. In this case
        /// the length of the line connecting the start and end points of the line.
        /// </summary>
        /// <returns>Returns the length of the line connecting the start and end points of the line.</returns>
        public override double Length()
        {
            return this.StartPoint.Distance3D(this.EndPoint);
        }

        /// <summary>
        ///  Gets the parametric Point of the start point of the vdLine.
        /// </summary>
        /// <returns>Returns the parametric Point of the start point of the vdLine.</returns>
        public override double getStartParam()
        {
            return 0;
        }

        /// <summary>
        /// Gets the parametric Point of the end point of the vdLine.
        /// </summary>
        /// <returns>Returns the parametric Point of the end point of the vdLine.</returns>
        public override double getEndParam()
        {
            return Length();
        }

        /// <summary>
        ///  Gets the distance of the vdLine at a given parametric Point.
        /// </summary>
        /// <param name="param">The given parametric Point.</param>
        /// <returns>Returns the distance of the vdLine at the given parametric Point.</returns>
        public override double getDistAtParam(double param)
        {
            return param;
        }

        /// <summary>
        ///  Gets the parametric Point of the vdLine at a given distance.
        /// </summary>
        /// <param name="dist">The given distance.</param>
        /// <returns>Returns the parametric Point of the vdLine at the given distance.</returns>
        public override double getParamAtDist(double dist)
        {
            return dist;
        }

        /// <summary>
        ///   Gets the distance of the vdLine from its start point at a given point in 3-dimensional space.
        /// </summary>
        /// <param name="pt">The given point.</param>
        /// <returns>Returns the distance distance of the vdLine from its start point at the given point in 
        /// 3-dimensional space.</returns>
        /// <exception cref="Professional.Exceptions.vdGeneralException">Thrown when the given point does not lay on the vdLine.</exception>
        public override double getDistAtPoint(gPoint pt)
        {
            return getParamAtPoint(pt);
        }

        /// <summary>
        /// Gets the point at a given distance from the start point of the vdLine.
        /// </summary>
        /// <param name="dist">The given distance</param>
        /// <returns>Returns the point at a given distance from the start point of the vdLine.</returns>
        public override gPoint getPointAtDist(double dist)
        {
            return getPointAtParam(dist);
        }

        /// <summary>
        /// Gets the start point of the vdLine in 3-dimensional space.
        /// </summary>
        /// <returns>Returns the start point of the vdLine in 3-dimensional space.</returns>
        public override gPoint getStartPoint()
        {
            return new gPoint(this.mStartPoint);
        }

        /// <summary>
        /// Gets the end point of the vdLine in 3-dimensional space.
        /// </summary>
        /// <returns>Returns the end point of the vdLine in 3-dimensional space.</returns>
        public override gPoint getEndPoint()
        {
            return new gPoint(this.mEndPoint);
        }

        /// <summary>
        ///  Gets the parametric point of the vdLine at a given point in 3-dimensional space.
        /// </summary>
        /// <param name="pt">The given point.</param>
        /// <returns>Returns the parametric point of the vdLine at a given point in 3-dimensional space. If the 
        /// point  is not lay on the vdLine then exception is thrown.</returns>
        /// <exception cref="Professional.Exceptions.vdGeneralException">Thrown when the given point does not lay on the vdLine.</exception>
        public override double getParamAtPoint(gPoint pt)
        {
            if (!PointOnCurve(pt, false))
                throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input param.");

            // The parameter is the 3D distance from the start point plus the first offset. This
            // holds only because PointOnCurve has just confirmed the point lies on the segment.
            double param = pt.Distance3D(mStartPoint) + getFirstOffsetParam();
            if (!this.IsParamValid(param))
                throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input param.");
            return param;
        }

        /// <summary>
        /// Gets the point at a given parametric point
        /// </summary>
        /// <param name="param">The given parametric point</param>
        /// <returns>Returns the point at the given parametric point in 3-dimensional space.</returns>
        public override gPoint getPointAtParam(double param)
        {
            if (!IsParamValid(param))
                throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input param.");

            // Each coordinate is linear interpolation by param / Length. For example, from (0,0,0)
            // to (10,0,0), param 4 gives (4,0,0). A zero-length line divides 0 by 0 here.
            double dx = (EndPoint.x - StartPoint.x) * param / this.Length();
            double dy = (EndPoint.y - StartPoint.y) * param / this.Length();
            double dz = (EndPoint.z - StartPoint.z) * param / this.Length();
            double x2 = StartPoint.x + dx;
            double y2 = StartPoint.y + dy;
            double z2 = StartPoint.z + dz;
            return new gPoint(x2, y2, z2);
        }

        /// <summary>
        /// Tests if a point lays on the vdLine.
        /// </summary>
        /// <param name="pt">point to test if it lays on this line.</param>
        /// <param name="IsInECS">If the point is entered in the WCS (world coordinate system) then this 
        /// should be false, otherwise if the point is entered in the ECS (Entity Coordinate System) then
        /// this should be true.</param>
        /// <returns>True if the point lays on the vdLine.</returns>
        public override bool PointOnCurve(gPoint pt, bool IsInECS)
        {
            if (!IsInECS)
                return Globals.PointOnLine3d(this.StartPoint, this.EndPoint, pt, Globals.DefaultVectorEquality);
            // An ECS input is transformed by ECSMatrix (ECS to WCS) and then tested as a WCS
            // point.
            gPoint thispt = this.ECSMatrix.Transform(pt);
            return PointOnCurve(thispt, false);
        }

        /// <summary>
        ///  Copies the properties of the vdLine object.
        /// </summary>
        /// <param name="_from">The object to import its properties to this vdLine.</param>
        /// <param name="thisdocument">Thus document that copies the properties of the vdLine. If this vdLine is the object from is null.</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Matching against itself returns at once. The point setters would see equal values
            // anyway, but base.MatchProperties is skipped too.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdLine fromvdLine = _from as vdLine;
            if (fromvdLine == null) return;
            this.StartPoint = (fromvdLine.StartPoint);
            this.EndPoint = (fromvdLine.EndPoint);
        }

        /// <summary>
        /// Get all the active Osnap points of the vdLine.
        /// </summary>
        /// <param name="object2viewcs">The transformation matrix from the object coordinates system to the view coordinates system.</param>
        /// <param name="mode">The Osnap mode</param>
        /// <param name="pickPoi">The point point (last pickpoint with the pointing device).</param>
        /// <param name="LastPoi">The referenced point(the second last pickpoint ).</param>
        /// <param name="SegCount">Is used from spline, which are polylines internally with great number of segments.
        ///  For a spline to return less osnap this number is given.
        /// So only a segment would be to the spline divided from given number.</param>
        /// <param name="osnaps">The list to add the active Osnap points.</param>
        /// <returns>True if success otherwise false.</returns>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            if (mode == OsnapMode.NONE) return false;
            int spoints = osnaps.Count;
            switch (mode)
            {
                case OsnapMode.EXTENSION:
                    {
                        osnaps.AddItem(new OsnapPoint(this.StartPoint, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        osnaps.AddItem(new OsnapPoint(this.EndPoint, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                    }
                    break;
                case OsnapMode.END:
                    {
                        osnaps.AddItem(new OsnapPoint(this.StartPoint, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        osnaps.AddItem(new OsnapPoint(this.EndPoint, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        // A line with thickness also snaps to the matching points on its extruded
                        // top edge.
                        if (!Globals.AreEqual(this.Thickness, 0.0, Globals.DefaultLinearEquality))
                        {
                            osnaps.AddItem(new OsnapPoint(this.StartPoint, this.Thickness, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                            osnaps.AddItem(new OsnapPoint(this.EndPoint, this.Thickness, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        }
                    }
                    break;
                case OsnapMode.MID:
                    {
                        osnaps.AddItem(new OsnapPoint(gPoint.MidPoint(this.StartPoint, this.EndPoint), mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        if (!Globals.AreEqual(this.Thickness, 0.0, Globals.DefaultLinearEquality))
                            osnaps.AddItem(new OsnapPoint(gPoint.MidPoint(this.StartPoint, this.EndPoint), this.Thickness, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                    }
                    break;

                case OsnapMode.NEA:
                case OsnapMode.APPARENTINT:
                    {
                        bool isInfLine = true;
                        // The line is taken from WCS to ECS and then into view coordinates, so the
                        // nearest point is found against the pick on screen. The result is
                        // returned to ECS through the inverse of object2viewcs, which is why these
                        // snaps are tagged as ECS.
                        Matrix m = new Matrix(this.ECSMatrix.GetInvertion());
                        m.Multiply(object2viewcs);
                        gPoint pt = Globals.LineNearestTo(m.Transform(this.StartPoint), m.Transform(this.EndPoint), pickPoi, true, isInfLine, true);
                        if (pt != null)
                        {
                            pt = object2viewcs.GetInvertion().Transform(pt);
                            osnaps.AddItem(new OsnapPoint(pt, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                            if (!Globals.AreEqual(this.Thickness, 0.0, Globals.DefaultLinearEquality))
                            {
                                pt = Globals.LineNearestTo(m.Transform(new gPoint(this.StartPoint, this.Thickness)),
                                   m.Transform(new gPoint(this.EndPoint, this.Thickness)), pickPoi, true, isInfLine, false);
                                if (pt != null)
                                {
                                    pt = object2viewcs.GetInvertion().Transform(pt);
                                    osnaps.AddItem(new OsnapPoint(pt, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                                }
                            }
                        }
                    }
                    break;
                case OsnapMode.PER:
                    {
                        // The perpendicular snap needs the previous pick as its reference. Without
                        // one it adds nothing and the method returns false.
                        if (LastPoi != null)
                        {
                            Matrix m = new Matrix(this.ECSMatrix.GetInvertion());
                            m.Multiply(object2viewcs);
                            gPoint pt = Globals.LineNearestTo(m.Transform(this.StartPoint), m.Transform(this.EndPoint), LastPoi, false);
                            if (pt != null)
                            {
                                pt = object2viewcs.GetInvertion().Transform(pt);
                                osnaps.AddItem(new OsnapPoint(pt, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                                if (!Globals.AreEqual(this.Thickness, 0.0, Globals.DefaultLinearEquality))
                                {
                                    pt = Globals.LineNearestTo(m.Transform(new gPoint(this.StartPoint, this.Thickness)),
                                            m.Transform(new gPoint(this.EndPoint, this.Thickness)), LastPoi, false);
                                    if (pt != null)
                                    {
                                        pt = object2viewcs.GetInvertion().Transform(pt);
                                        osnaps.AddItem(new OsnapPoint(pt, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                                    }
                                }
                            }
                        }
                    }
                    break;
            }
            // Success means this call added at least one snap point. The list may already hold
            // points from other entities.
            return osnaps.Count != spoints;
        }

        /// <summary>
        /// Moves the points of the Grip Points of the vdLine.
        /// </summary>
        /// <param name="Indexes">Index of the vdLine's grip point.</param>
        /// <param name="dx">Displacement in the x direction.</param>
        /// <param name="dy">Displacement in the y direction.</param>
        /// <param name="dz">Displacement in the z direction.</param>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            if (Indexes == null || Indexes.Count == 0) return;
            if (dx == 0 && dy == 0 && dz == 0) return;
            // A handler that answers true has taken over the grip move, and the line stays
            // unchanged.
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;
            // The cached grips are thrown away when their count no longer matches the expected
            // count, so a toggled middle grip is rebuilt.
            if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems()) mGipPoints = null;
            gPoints gripPoints = GetGripPoints();
            ECSMatrix.GetInvertion().Transform(gripPoints);
            // When every grip is selected, the whole line is translated through Transformby
            // instead of moving each point, so the base transform handling also runs.
            if (Indexes.Count == gripPoints.Count) //move the whole vector .
            {
                Matrix matrix = new Matrix();
                matrix.TranslateMatrix(dx, dy, dz);
                this.Transformby(matrix);
            }
            else
            {
                foreach (int index in Indexes)
                {
                    switch (index)
                    {
                        case 0:
                            this.StartPoint = this.StartPoint + new gPoint(dx, dy, dz);
                            break;
                        case 1:
                            this.EndPoint = this.EndPoint + new gPoint(dx, dy, dz);
                            break;
                        // Index 2 is the middle grip, and dragging it moves the whole line.
                        case 2:
                            this.StartPoint = this.StartPoint + new gPoint(dx, dy, dz);
                            this.EndPoint = this.EndPoint + new gPoint(dx, dy, dz);
                            break;
                    }
                }
            }
            this.Update();
        }

        /// <summary>
        /// Gets the grip points of the vdLine.
        /// </summary>
        /// <returns>Returns the list with the grip points of the vdLine.</returns>
        public override gPoints GetGripPoints()
        {
            // Grips are cached in mGipPoints until something clears the cache. The list returned
            // is the cached instance, not a copy.
            if (mGipPoints != null) return mGipPoints;
            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints)) return mGipPoints;
            mGipPoints.Add((gPoint)this.StartPoint.Clone());
            mGipPoints.Add((gPoint)this.EndPoint.Clone());
            // The middle grip is governed by EnableMiddleGripForLines. The count check in
            // GetValidGripPointsItems reads EnableMiddleGripForPolylines.
            if (Document != null && Document.GlobalRenderProperties != null && Document.GlobalRenderProperties.EnableMiddleGripForLines)
                mGipPoints.Add(gPoint.MidPoint((gPoint)(this.StartPoint.Clone()), (gPoint)(this.EndPoint.Clone())));
            return mGipPoints;
        }

        internal override int GetValidGripPointsItems()
        {
            if (Document != null && Document.GlobalRenderProperties != null && Document.GlobalRenderProperties.EnableMiddleGripForPolylines)
                return 3;
            else return 2;
        }

        /// <summary>
        /// Initializes the properties of the vdLine object.
        /// </summary>
        public override void InitializeProperties()
        {
            this.StartPoint.CopyFrom(new gPoint());
            this.EndPoint.CopyFrom(new gPoint());
            base.InitializeProperties();
        }

        /// <summary>
        /// Returns the string that represents this vdLine.
        /// </summary>
        public override string ToString()
        {
            return GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        /// <summary>
        /// Gets the vdLine's points using as sorting criteria the number of points that represents the object.
        /// </summary>
        /// <param name="curveResolution">The number of points that defines the curve.</param>
        /// <param name="pixelSize">The size of the pixel in real coordinates.</param>
        /// <returns>Returns the array of vdLine sample points.</returns>
        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            gPoints samplePoints = new gPoints();
            samplePoints.Add((gPoint)this.StartPoint.Clone());
            samplePoints.Add((gPoint)this.EndPoint.Clone());
            // The sample points are returned in ECS. Drawing pushes ECSMatrix before using them,
            // and the bounding box transforms by ECSMatrix afterwards.
            this.ECSMatrix.GetInvertion().Transform(samplePoints);
            return samplePoints;
        }

        /// <summary>
        /// Transforms the vdLine object.
        /// </summary>
        /// <param name="mat">The transformation matrix to transform the vdLine.</param>
        public override void Transformby(Matrix mat)
        {
            // An identity matrix returns before the base transform runs.
            if (mat.IsUnitMatrix()) return;
            this.StartPoint = mat.Transform(this.StartPoint);
            this.EndPoint = mat.Transform(this.EndPoint);

            base.Transformby(mat);
        }

        /// <summary>
        /// Draws the vdLine object in the graphical canvas.
        /// </summary>
        /// <param name="render">The renderer object that is responsible for drawing.</param>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                if (ListStart(render)) return render.StatusDraw;
                vdRender.DrawStatus res = base.Draw(render);
                if (res == vdRender.DrawStatus.Successed)
                {
                    // A flat line in the default plane with no thickness is drawn as one plain
                    // segment. Any other line is drawn as a polyline with thickness, under its ECS
                    // matrix.
                    if (this.ExtrusionVector.AreEqual(Vector.v001, Globals.DefaultVectorEquality)
                        && Globals.AreEqual(this.Thickness, 0.0, Globals.DefaultLinearEquality))
                        render.DrawLine(this, this.StartPoint, this.EndPoint);

                    else
                    {
                        mSamplePoints = GetSamplePointsThis(render.CurveResolution, render.CurveResPixelSize);
                        render.PushMatrix(this.ECSMatrix);
                        render.DrawPLine(this, mSamplePoints, this.Thickness);
                        render.PopMatrix();
                    }
                    res = render.StatusDraw;
                }
                AfterDraw(render);
                if (ListEnd(render)) res = render.StatusDraw;
                return res;
            }
        }
        /// <summary>
        /// Converts a vdLine to vdPolyline.
        /// </summary>
        /// <returns>Returns the polyline converted from vdLine.</returns>
        public vdPolyline AsPolyline()
        {
            vdPolyline line = new vdPolyline();
            line.MatchProperties(this);
            line.VertexList = new Vertexes();
            line.VertexList.Add(this.StartPoint);
            line.VertexList.Add(this.EndPoint);
            return line;
        }
        public override vdPolyface ToMesh(int CurveResolution)
        {
            gPoints samplePoints = this.GetSamplePoints(CurveResolution, 0);
            vdArray<gPoints> pPoints = new MiviTro.Generics.vdArray<gPoints>();
            pPoints.AddItem(samplePoints);
            return vdFigure.ToMesh(this, pPoints, Thickness, false, false);
        }

        /// <summary>
        /// Chamfers two lines. 
        /// </summary>
        /// <param name="line1">Fisrt line</param>
        /// <param name="line2">Second line</param>
        /// <param name="resultline">The line that connected both input lines.</param>
        /// <param name="Method">The chamfer method.</param>
        /// <param name="Trim">If true lines are trimmed to match the resulting lines.</param>
        /// <param name="argument1">Depend on Method.</param>
        /// <param name="argument2">Depend on Method.</param>
        public static bool ChamferLines(vdLine line1, vdLine line2, out vdLine resultline, vdDocument.ChamferMethodEnum Method, bool Trim, double argument1, double argument2)
        {
            resultline = null;
            if (line1 == null || line2 == null) return false;
            gPoint intersection = new gPoint();
            if (Globals.IntersectionLL3D(line1.StartPoint, line1.EndPoint, line2.StartPoint, line2.EndPoint, intersection) == 0) return false;
            gPoint newStart = null;
            gPoint newEnd = null;
            if (Method == vdDocument.ChamferMethodEnum.Distance)
            {
                gPoint l1s, l1e;
                l1s = line1.StartPoint; l1e = line1.EndPoint;
                if (l1s.Distance3D(intersection) > l1e.Distance3D(intersection))
                {
                    // The distance is measured from the intersection toward the far end of line1,
                    // since the start point is the far end in this branch. The vector's length
                    // scales the result unless it is unit length, and the point must stay between
                    // the intersection and that end.
                    newStart = intersection + new Vector(intersection, line1.StartPoint) * argument1;
                    if (!Globals.PointOnLine3d(l1s, intersection, newStart)) return false;
                    gPoint l2s, l2e;
                    l2s = line2.StartPoint; l2e = line2.EndPoint;
                    if (l2s.Distance3D(intersection) > l2e.Distance3D(intersection))
                    {
                        newEnd = intersection + new Vector(intersection, line2.StartPoint) * argument2;
                        if (!Globals.PointOnLine3d(intersection, l2s, newEnd)) return false;

                        if (newStart == null || newEnd == null) return false;

                        resultline = new vdLine(line1.Document, newStart, newEnd);
                        if (Trim)
                        {
                            line1.EndPoint = newStart;
                            line2.EndPoint = newEnd;
                            line1.Update();
                            line2.Update();
                        }

                    }
                    else
                    {
                        newEnd = intersection + new Vector(intersection, line2.EndPoint) * argument2;
                        if (!Globals.PointOnLine3d(intersection, l2e, newEnd)) return false;
                        if (newStart == null || newEnd == null) return false;
                        resultline = new vdLine(line1.Document, newStart, newEnd);
                        if (Trim)
                        {
                            line1.EndPoint = newStart;
                            line2.StartPoint = newEnd;
                            line1.Update();
                            line2.Update();
                        }
                    }

                }
                else
                {
                    newStart = intersection + new Vector(intersection, line1.EndPoint) * argument1;
                    if (!Globals.PointOnLine3d(l1e, intersection, newStart)) return false;
                    gPoint l2s, l2e;
                    l2s = line2.StartPoint; l2e = line2.EndPoint;
                    if (l2s.Distance3D(intersection) > l2e.Distance3D(intersection))
                    {
                        newEnd = intersection + new Vector(intersection, line2.StartPoint) * argument2;
                        if (!Globals.PointOnLine3d(intersection, l2s, newEnd)) return false;

                        if (newStart == null || newEnd == null) return false;
                        resultline = new vdLine(line1.Document, newStart, newEnd);
                        if (Trim)
                        {
                            line1.StartPoint = newStart;
                            line2.EndPoint=(newEnd);
                            line1.Update();
                            line2.Update();
                        }

                    }
                    else
                    {
                        newEnd = intersection + new Vector(intersection, line2.EndPoint) * argument2;
                        if (!Globals.PointOnLine3d(intersection, l2e, newEnd)) return false;
                        if (newStart == null || newEnd == null) return false;
                        resultline = new vdLine(line1.Document, newStart, newEnd);
                        if (Trim)
                        {
                            line1.StartPoint = newStart;
                            line2.StartPoint = newEnd;
                            line1.Update();
                            line2.Update();
                        }
                    }
                }
            }
            else
            {


                gPoint l1s, l1e;
                gPoint l2s, l2e;
                l1s = line1.StartPoint; l1e = line1.EndPoint;
                l2s = line2.StartPoint; l2e = line2.EndPoint;

                newStart = new gPoint(); newEnd = new gPoint();
                Vector normal;
                if (!Vector.CalculateNormal3P(
                   l1s,
                   l1e,
                   l2s,
                   out normal))
                {
                    if (!Vector.CalculateNormal3P(
                      l1s,
                      l1e,
                      l2e,
                      out normal)) return false;
                }

                Matrix WCS2ECS = new Matrix();
                WCS2ECS.ApplyWCS2ECS(normal);

                l1s = WCS2ECS.Transform(l1s);
                l1e = WCS2ECS.Transform(l1e);
                l2s = WCS2ECS.Transform(l2s);
                l2e = WCS2ECS.Transform(l2e);
                intersection = WCS2ECS.Transform(intersection);


                if (l1s.Distance3D(intersection) > l1e.Distance3D(intersection))
                {
                    newStart = intersection + new Vector(intersection, l1s) * argument1;
                    if (!Globals.PointOnLine3d(l1s, intersection, newStart)) return false;
                    // In the angle method, argument2 is the angle turned from line1's direction at
                    // the chamfer start. The cut edge is a ray from newStart, intersected with
                    // line2 in the plane of the two lines.
                    gPoint end00 = newStart.Polar(Globals.FixAngle(intersection.GetAngle(l1s) - argument2), 1);
                    // IntersectionLL3D must return exactly 1; any other result aborts the chamfer.
                    if (Globals.IntersectionLL3D(l2s, l2e, newStart, end00, newEnd) == 1)
                    {
                        if (l2s.Distance3D(intersection) > l2e.Distance3D(intersection))
                        {
                            if (!Globals.PointOnLine3d(intersection, l2s, newEnd)) return false;
                            if (Trim)
                            {
                                l1e = newStart;
                                l2e = newEnd;
                            }
                        }
                        else
                        {
                            if (!Globals.PointOnLine3d(intersection, l2e, newEnd)) return false;
                            if (Trim)
                            {
                                l1e = newStart;
                                l2s = newEnd;
                            }
                        }
                    }
                    else return false;
                }
                else
                {
                    newStart = intersection + new Vector(intersection, l1e) * argument1;
                    if (!Globals.PointOnLine3d(l1e, intersection, newStart)) return false;
                    gPoint end00 = newStart.Polar(Globals.FixAngle(intersection.GetAngle(l1e) - argument2), 1);
                    if (Globals.IntersectionLL3D(l2s, l2e, newStart, end00, newEnd) == 1)
                    {
                        if (l2s.Distance3D(intersection) > l2e.Distance3D(intersection))
                        {
                            if (!Globals.PointOnLine3d(intersection, l2s, newEnd)) return false;
                            if (Trim)
                            {
                                l1s = newStart;
                                l2e = newEnd;
                            }
                        }
                        else
                        {
                            if (!Globals.PointOnLine3d(intersection, l2e, newEnd)) return false;
                            if (Trim)
                            {
                                l1s = newStart;
                                l2s = newEnd;
                            }
                        }
                    }
                    else return false;
                }

                Matrix ECS2WCS = WCS2ECS.GetInvertion();
                l1s = ECS2WCS.Transform(l1s);
                l1e = ECS2WCS.Transform(l1e);
                l2s = ECS2WCS.Transform(l2s);
                l2e = ECS2WCS.Transform(l2e);
                newStart = ECS2WCS.Transform(newStart);
                newEnd = ECS2WCS.Transform(newEnd);
                resultline = new vdLine(line1.Document, newStart, newEnd);
                if (Trim)
                {
                    line1.StartPoint = l1s;
                    line1.EndPoint = l1e;
                    line2.StartPoint = l2s;
                    line2.EndPoint = l2e;
                    line1.Update();
                    line2.Update();
                }


            }
            return true;

        }

        #region Serializer
        /// <summary>
		/// Serializes this vdLine with the specified vdSerializer.
		/// </summary>
		/// <param name="serializer">The vdSerializer to use for serializing this vdLine.</param>		
		public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(this.mStartPoint, "StartPoint");
            serializer.Serialize(this.mEndPoint, "EndPoint");
        }

        /// <summary>
        /// DeSerializes a field of this vdLine with the specified vdDeSerializer.
        /// </summary>
        /// <param name="deserializer">The vdDeSerializer to use for DeSerializing a field.</param>	
        /// <param name="fieldname">The field .</param>	
        /// <param name="value">The field's value to set.</param>	
        public override bool DeSerialize(DeSerializer deserializer, System.String fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Fields not handled by the base class are read as StartPoint and EndPoint. An unknown
            // name returns false so the caller can handle it.
            if (fieldname == "StartPoint")
                mStartPoint = (gPoint)value;
            else if (fieldname == "EndPoint")
                mEndPoint = (gPoint)value;
            else
                return false;
            return true;
        }

        #endregion
      

        bool ISegment.PointOnThis(gPoint pt, bool IsInECS)
        {
            return this.PointOnCurve(pt, IsInECS);
        }

        
        public override int GetCompareHash()
        {
            // The hash uses the runtime type and both end points, in order. A reversed line
            // therefore hashes differently.
            int hash = (17 * 23 + GetType().GetHashCode());
            hash = hash * 23 + Globals.GetCompareHash(StartPoint);
            hash = hash * 23 + Globals.GetCompareHash(EndPoint);
            return hash;
        }
    }

    
}

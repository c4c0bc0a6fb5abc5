/*
 * Creates dimension and point entities in the document's action layout, and adds static entry
 * points that run View3D with fixed keywords. CmdDim collects definition points in one of two
 * ways: by prompting the user when IsObjectUser accepts the argument, or from a supplied figure,
 * point list or figure/pick-point pair. It moves those points between user and world coordinates
 * and, for non-radial types, can run a preview to place the dimension line. It then builds a
 * vdDimension inside an undo group. Polyline segments are measured by a nested CmdDim call, after
 * which the new last entity is linked back to the polyline. Each command is bracketed by
 * RaiseActionStart and RaiseActionEnd or RaiseActionError, and CmdDim writes the document's
 * World2UserMatrix back when it leaves through the end of its loop.
 */
namespace MiviTro.Professional.ActionUtilities
{
    using System;
    using System.Drawing;
    using Microsoft.VisualBasic.CompilerServices;
    using MiviTro.Actions;
    using MiviTro.Generics;
    using MiviTro.Render;
    using MiviTro.Serialize;
    using MiviTro.Professional.CommandActions;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Geometry;

    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
    {
        /// <summary>
        /// Builds one dimension of the given type. DefPoints and Position each either ask the user,
        /// when IsObjectUser accepts them, or carry the data directly. DefPoints may be a vdFigure,
        /// a gPoints of two or three user-space points, or an object pair of figure and pick point.
        /// A Rotation of exactly 1.0 also selects the Length angular type. AutoRotated lets the
        /// interactive preview choose the rotation. On the main path the result is true only after
        /// the entity has been added to the action layout.
        /// </summary>
        private bool CmdDim(VdConstDimType Type, object DefPoints, object Position, double Rotation, bool AutoRotated)
        {
            // A true result from RaiseActionStart stops the command before anything is prompted or
            // built, and no end or error event follows.
            if ((this.Document != null) && this.Document.RaiseActionStart("CmdDim"))
            {
                return false;
            }
            // World2UserMatrix is held in a new Matrix and assigned back after the loop, so the
            // document's user transform is reset to this value on every exit that passes the
            // loop's end.
            Matrix savedWorld2User = new Matrix(this.Document.World2UserMatrix);
            // dimToWorld is the transform applied to the finished entity. It starts as
            // user-to-world because gathered points are in user coordinates; diameter and radial
            // dimensions replace it with the figure's ECS.
            Matrix dimToWorld = this.Document.User2WorldMatrix;
            bool dimSucceeded = false;
            vdFigure figure = null;
            object[] objArray = null;
            ActionDimension action = null;
            vdDimension entity = null;
            double radius = 0.0;
            gPoint firstDefPoint = null;
            gPoint secondDefPoint = null;
            gPoint dimLinePoint = null;
            gPoint thirdDefPoint = null;
            int dimSegmentIndex = -1;
            double previewRotation = 0.0;
            // Cleared when the figure is built here from raw points, so a temporary line or arc is
            // never set as the dimension's ReferenceObj.
            bool useAsReference = true;
            // The do/while(false) block lets any failed step break straight to the
            // restore-and-report code after it. The paths that delegate to a nested CmdDim call
            // return from inside instead.
            do
            {
                // Interactive branch: the user picks the definition points, all in user
                // coordinates.
                if (this.IsObjectUser(DefPoints))
                {
                    if ((Type == VdConstDimType.dim_Diameter) || (Type == VdConstDimType.dim_Radial))
                    {
                        // Diameter and radial dimensions need a curve, not points. The picked
                        // figure and pick point are passed as a pair to the four-argument CmdDim,
                        // and its result is reported and returned here.
                        this.Prompt("Select a Circle or Arc:");
                        StatusCode curvePickStatus = this.Document.ActionUtility.getUserEntity(out figure, out dimLinePoint, vdDocument.LockLayerMethodEnum.EnableAll);
                        this.Prompt(null);
                        if (curvePickStatus != StatusCode.Success)
                        {
                            break;
                        }
                        dimSucceeded = this.CmdDim(Type, new object[] { figure, dimLinePoint }, Position, Rotation);
                        if (dimSucceeded)
                        {
                            if (this.Document != null)
                            {
                                this.Document.RaiseActionEnd("CmdDim");
                            }
                        }
                        else if (this.Document != null)
                        {
                            this.Document.RaiseActionError("CmdDim");
                        }
                        return dimSucceeded;
                    }
                    if (Type == VdConstDimType.dim_Angular)
                    {
                        this.Prompt("Angle Vertex:");
                    }
                    else
                    {
                        this.Prompt("First Point:");
                    }
                    StatusCode firstDefPointStatus = this.Document.ActionUtility.getUserPoint(out firstDefPoint);
                    this.Prompt(null);
                    if (firstDefPointStatus != StatusCode.Success)
                    {
                        break;
                    }
                    if (Type == VdConstDimType.dim_Angular)
                    {
                        this.Prompt("First Angle Endpoint:");
                    }
                    else
                    {
                        this.Prompt("Second Point:");
                    }
                    // Both later points are requested relative to firstDefPoint, which is the
                    // vertex for an angular dimension and the first end for the others.
                    StatusCode secondDefPointStatus = this.Document.ActionUtility.getUserRefPoint(firstDefPoint, out secondDefPoint);
                    this.Prompt(null);
                    if (secondDefPointStatus != StatusCode.Success)
                    {
                        break;
                    }
                    // Only angular dimensions take a third point, the endpoint of the second side
                    // measured from the vertex.
                    if (Type == VdConstDimType.dim_Angular)
                    {
                        this.Prompt("Second Angle Endpoint:");
                        StatusCode thirdDefPointStatus = this.Document.ActionUtility.getUserRefPoint(firstDefPoint, out thirdDefPoint);
                        this.Prompt(null);
                        if (thirdDefPointStatus != StatusCode.Success)
                        {
                            break;
                        }
                    }
                }
                else
                {
                    // Non-interactive branch: each accepted form of DefPoints is reduced to a
                    // figure plus a pick point in objArray, the same shape a user pick produces.
                    if (DefPoints is vdFigure)
                    {
                        vdFigure suppliedFigure = DefPoints as vdFigure;
                        if (suppliedFigure == null)
                        {
                            break;
                        }
                        figure = suppliedFigure;
                        vdOsnapPoints osnapPoints = new vdOsnapPoints(null, null, 50, 0.0, 0.0);
                        // The figure's first midpoint osnap serves as its pick point. If
                        // getOsnapPoints fails there is no pick point, and the command ends with
                        // an error.
                        if (!figure.getOsnapPoints(new Matrix(), OsnapMode.MID, null, null, -1, osnapPoints))
                        {
                            break;
                        }
                        objArray = new object[] { figure, osnapPoints[0] };
                    }
                    else if (DefPoints is gPoints)
                    {
                        gPoints points = DefPoints as gPoints;
                        // Two points become a temporary line after passing through dimToWorld. Its
                        // pick point is the first end mapped back through the saved world-to-user
                        // transform.
                        if (points.Count == 2)
                        {
                            useAsReference = false;
                            dimToWorld.Transform(points);
                            figure = new vdLine(points[0], points[1]);
                            objArray = new object[] { figure, savedWorld2User.Transform(points[0]) };
                        }
                        else
                        {
                            // Three points describe an arc: points[0] is the centre, points[1]
                            // fixes both the radius and the start angle, and points[2] only sets
                            // the end angle. With centre (0,0), points[1] at (3,0) and points[2]
                            // at (0,5), the radius is 3 and (0,5) contributes only its direction.
                            if (points.Count != 3)
                            {
                                break;
                            }
                            useAsReference = false;
                            vdArc arc = new vdArc();
                            figure = arc;
                            arc.Center = points[0];
                            arc.Radius = arc.Center.Distance3D(points[1]);
                            arc.StartAngle = arc.Center.GetAngle(points[1]);
                            arc.EndAngle = arc.Center.GetAngle(points[2]);
                            // The arc is set up from user-space values and then moved by
                            // dimToWorld, as the line points are in the two-point case.
                            arc.Transformby(dimToWorld);
                            objArray = new object[] { figure, points[1] };
                        }
                    }
                    else if (DefPoints is object[])
                    {
                        // A caller-built pair must hold exactly a vdFigure and a gPoint; any other
                        // shape ends the command.
                        objArray = (object[])DefPoints;
                        if (objArray.Length != 2)
                        {
                            break;
                        }
                        vdFigure pairFigure = objArray[0] as vdFigure;
                        if ((pairFigure == null) || !(objArray[1] is gPoint))
                        {
                            break;
                        }
                        figure = pairFigure;
                    }
                    // Reached with no figure when DefPoints is of any type other than those
                    // handled above.
                    if (figure == null)
                    {
                        break;
                    }
                    // Angular: the measured arc is either the figure itself or the arc segment of
                    // a standard polyline under the pick point.
                    if (Type == VdConstDimType.dim_Angular)
                    {
                        vdArc angularArc = null;
                        if (figure is vdArc)
                        {
                            angularArc = figure as vdArc;
                        }
                        else
                        {
                            if (!(figure is vdPolyline))
                            {
                                break;
                            }
                            vdPolyline polyline = figure as vdPolyline;
                            // Any spline flag other than SFlagSTANDARD ends the command with an
                            // error.
                            if ((polyline.SPlineFlag != VdConstSplineFlag.SFlagSTANDARD) || !(objArray[1] is gPoint))
                            {
                                break;
                            }
                            // The pick point is copied and taken from user to world coordinates
                            // before the segment lookup, matching the world-space treatment of
                            // figure points elsewhere in this method.
                            gPoint segmentPickPoint = new gPoint(objArray[1] as gPoint);
                            segmentPickPoint = this.Document.User2WorldMatrix.Transform(segmentPickPoint);
                            vdCurve segmentAtPoint = polyline.GetSegmentAtPoint(segmentPickPoint);
                            // A straight segment has no angle to measure, so it ends the command.
                            // The segment index found next is kept so the dimension can later be
                            // tied to that segment through param1.
                            if (segmentAtPoint is vdLine)
                            {
                                break;
                            }
                            angularArc = segmentAtPoint as vdArc;
                            if (angularArc == null)
                            {
                                break;
                            }
                            dimSegmentIndex = polyline.SegmentIndexFromPoint(segmentPickPoint, Globals.DefaultPointEquality);
                            if (dimSegmentIndex == -1)
                            {
                                break;
                            }
                        }
                        if (angularArc != null)
                        {
                            // The centre is taken into the arc's ECS, where StartAngle and
                            // EndAngle apply, so Polar can place both endpoints at the radius. All
                            // three points then go back through the ECS to world and on to user
                            // coordinates. With centre (0,0), radius 2, start 0 and end π/2, the
                            // points are (0,0), (2,0) and (0,2) before those transforms.
                            firstDefPoint = angularArc.ECSMatrix.GetInvertion().Transform(angularArc.Center);
                            secondDefPoint = gPoint.Polar(firstDefPoint, angularArc.StartAngle, angularArc.Radius);
                            thirdDefPoint = gPoint.Polar(firstDefPoint, angularArc.EndAngle, angularArc.Radius);
                            firstDefPoint = angularArc.ECSMatrix.Transform(firstDefPoint);
                            firstDefPoint = this.Document.World2UserMatrix.Transform(firstDefPoint);
                            secondDefPoint = angularArc.ECSMatrix.Transform(secondDefPoint);
                            secondDefPoint = this.Document.World2UserMatrix.Transform(secondDefPoint);
                            thirdDefPoint = angularArc.ECSMatrix.Transform(thirdDefPoint);
                            thirdDefPoint = this.Document.World2UserMatrix.Transform(thirdDefPoint);
                        }
                    }
                    else if ((Type == VdConstDimType.dim_Diameter) || (Type == VdConstDimType.dim_Radial))
                    {
                        // Diameter and radial: the pick point is taken to world, snapped to the
                        // curve, then expressed in the curve's ECS alongside the centre.
                        dimLinePoint = objArray[1] as gPoint;
                        dimLinePoint = this.Document.User2WorldMatrix.Transform(dimLinePoint);
                        if (figure is vdCircle)
                        {
                            dimLinePoint = ((vdCircle)figure).getClosestPointTo(dimLinePoint);
                            if (dimLinePoint == null)
                            {
                                break;
                            }
                            dimLinePoint = figure.ECSMatrix.GetInvertion().Transform(dimLinePoint);
                            radius = ((vdCircle)figure).Radius;
                            firstDefPoint = figure.ECSMatrix.GetInvertion().Transform(((vdCircle)figure).Center);
                            // The snapped point is placed again at exactly the radius, along the
                            // direction from the centre, so dimLinePoint lies on the circle's
                            // radius in ECS terms.
                            dimLinePoint = gPoint.Polar(firstDefPoint, Globals.GetAngle(firstDefPoint, dimLinePoint), radius);
                        }
                        else if (figure is vdArc)
                        {
                            dimLinePoint = ((vdArc)figure).getClosestPointTo(dimLinePoint);
                            if (dimLinePoint == null)
                            {
                                break;
                            }
                            dimLinePoint = figure.ECSMatrix.GetInvertion().Transform(dimLinePoint);
                            radius = ((vdArc)figure).Radius;
                            firstDefPoint = figure.ECSMatrix.GetInvertion().Transform(((vdArc)figure).Center);
                            dimLinePoint = gPoint.Polar(firstDefPoint, Globals.GetAngle(firstDefPoint, dimLinePoint), radius);
                        }
                        else
                        {
                            if (!(figure is vdPolyline))
                            {
                                break;
                            }
                            // For a polyline only an arc segment can be measured. A nested CmdDim
                            // runs on that segment with the original user-space pick point, and
                            // its result is then linked back to the whole polyline.
                            vdPolyline pline = figure as vdPolyline;
                            dimLinePoint = objArray[1] as gPoint;
                            dimLinePoint = this.Document.User2WorldMatrix.Transform(dimLinePoint);
                            dimSegmentIndex = pline.SegmentIndexFromPoint(dimLinePoint, Globals.DefaultPointEquality);
                            if (dimSegmentIndex == -1)
                            {
                                break;
                            }
                            vdCurve figureAtSegmentIndex = pline.GetFigureAtSegmentIndex(dimSegmentIndex);
                            if ((figureAtSegmentIndex == null) || !(figureAtSegmentIndex is vdArc))
                            {
                                break;
                            }
                            if (Type == VdConstDimType.dim_Radial)
                            {
                                dimSucceeded = this.CmdDim(VdConstDimType.dim_Radial, new object[] { figureAtSegmentIndex, objArray[1] }, Position, Rotation);
                                if (dimSucceeded)
                                {
                                    // Entities.Last is read as the dimension the nested call
                                    // appended. If the last item is not a vdDimension, entity
                                    // stays null and no reference or event is set here.
                                    entity = this.Document.ActionLayout.Entities.Last as vdDimension;
                                }
                            }
                            else if (Type == VdConstDimType.dim_Diameter)
                            {
                                dimSucceeded = this.CmdDim(VdConstDimType.dim_Diameter, new object[] { figureAtSegmentIndex, objArray[1] }, Position, Rotation);
                                if (dimSucceeded)
                                {
                                    entity = this.Document.ActionLayout.Entities.Last as vdDimension;
                                }
                            }
                            // ReferenceObj and param1 tie the dimension to the polyline and its
                            // segment index. The end or error event is raised here only when an
                            // entity was found.
                            if (entity != null)
                            {
                                if (figure is vdPolyline)
                                {
                                    entity.ReferenceObj = figure;
                                    entity.param1 = dimSegmentIndex;
                                }
                                if (dimSucceeded)
                                {
                                    if (this.Document != null)
                                    {
                                        this.Document.RaiseActionEnd("CmdDim");
                                    }
                                }
                                else if (this.Document != null)
                                {
                                    this.Document.RaiseActionError("CmdDim");
                                }
                            }
                            return dimSucceeded;
                        }
                        if (Type == VdConstDimType.dim_Diameter)
                        {
                            // For a diameter, the centre is moved to the point opposite dimLinePoint.
                            // With centre (0,0), radius 2 and dimLinePoint (2,0), the angle from dimLinePoint
                            // to the centre is π, so firstDefPoint becomes (-2,0) and the two ends span
                            // the diameter.
                            firstDefPoint = gPoint.Polar(firstDefPoint, Globals.GetAngle(dimLinePoint, firstDefPoint), radius);
                        }
                        // The circle and arc points above are in the figure's ECS, so that matrix,
                        // not user-to-world, later takes the entity to world.
                        dimToWorld = figure.ECSMatrix;
                    }
                    else
                    {
                        // Only aligned and rotated types remain; any other type ends the command.
                        if ((Type != VdConstDimType.dim_Aligned) && (Type != VdConstDimType.dim_Rotated))
                        {
                            break;
                        }
                        // A line's endpoints are world coordinates and are taken into user
                        // coordinates to match the interactive path.
                        if (figure is vdLine)
                        {
                            firstDefPoint = ((vdLine)figure).StartPoint;
                            secondDefPoint = ((vdLine)figure).EndPoint;
                            firstDefPoint = this.Document.World2UserMatrix.Transform(firstDefPoint);
                            secondDefPoint = this.Document.World2UserMatrix.Transform(secondDefPoint);
                        }
                        else
                        {
                            if (!(figure is vdPolyline))
                            {
                                break;
                            }
                            vdPolyline alignedPolyline = figure as vdPolyline;
                            dimLinePoint = objArray[1] as gPoint;
                            dimLinePoint = this.Document.User2WorldMatrix.Transform(dimLinePoint);
                            dimSegmentIndex = alignedPolyline.SegmentIndexFromPoint(dimLinePoint, Globals.DefaultPointEquality);
                            if (dimSegmentIndex == -1)
                            {
                                break;
                            }
                            vdCurve dimSegment = alignedPolyline.GetFigureAtSegmentIndex(dimSegmentIndex);
                            if (dimSegment == null)
                            {
                                break;
                            }
                            // A line segment goes through a nested dim_Aligned call, even when
                            // Type is dim_Rotated. The new entity is then linked to the polyline
                            // and segment index, as in the radial case.
                            if (dimSegment is vdLine)
                            {
                                dimSucceeded = this.CmdDim(VdConstDimType.dim_Aligned, new object[] { dimSegment, objArray[1] }, Position, Rotation);
                                if (dimSucceeded)
                                {
                                    entity = this.Document.ActionLayout.Entities.Last as vdDimension;
                                }
                                if (entity != null)
                                {
                                    if (figure is vdPolyline)
                                    {
                                        entity.ReferenceObj = figure;
                                        entity.param1 = dimSegmentIndex;
                                    }
                                    if (dimSucceeded)
                                    {
                                        if (this.Document != null)
                                        {
                                            this.Document.RaiseActionEnd("CmdDim");
                                        }
                                    }
                                    else if (this.Document != null)
                                    {
                                        this.Document.RaiseActionError("CmdDim");
                                    }
                                }
                                return dimSucceeded;
                            }
                            if (!(dimSegment is vdArc))
                            {
                                break;
                            }
                            // For an arc segment the chord is measured: the arc's start and end
                            // points become the definition points.
                            firstDefPoint = ((vdArc)dimSegment).getStartPoint();
                            secondDefPoint = ((vdArc)dimSegment).getEndPoint();
                            firstDefPoint = this.Document.World2UserMatrix.Transform(firstDefPoint);
                            secondDefPoint = this.Document.World2UserMatrix.Transform(secondDefPoint);
                        }
                    }
                }
                // Placing the dimension line: for non-radial types, a user Position runs an
                // interactive preview. Diameter and radial types keep the dimLinePoint found
                // above, so Position is not read for them.
                if (this.IsObjectUser(Position))
                {
                    if ((Type != VdConstDimType.dim_Diameter) && (Type != VdConstDimType.dim_Radial))
                    {
                        Prompt("Position:");
                        // When the two definition points share x, the rotation is fixed at
                        // HALF_PI; when they share y, it is fixed at 0. Either case turns
                        // AutoRotated off. If the points share both, the later test wins and
                        // Rotation is 0.
                        if (AutoRotated)
                        {
                            if (firstDefPoint.x == secondDefPoint.x)
                            {
                                Rotation = Globals.HALF_PI;
                                AutoRotated = false;
                            }
                            if (firstDefPoint.y == secondDefPoint.y)
                            {
                                Rotation = 0.0;
                                AutoRotated = false;
                            }
                        }
                        // ActionDimension previews the dimension from the three definition points.
                        // ActionWaitToFinish waits for it to end, and a non-success status ends
                        // the command.
                        action = new ActionDimension(Type, firstDefPoint, secondDefPoint, thirdDefPoint, Rotation, this.Document.ActiveLayOut, AutoRotated);
                        Document.ActionAdd(action);
                        StatusCode positionStatus = Document.ActionWaitToFinish(action, true);
                        this.Prompt(null);
                        if (positionStatus != StatusCode.Success)
                        {
                            break;
                        }
                        // The preview yields the chosen line position and the rotation its entity
                        // ended with. That rotation is used below when AutoRotated is still set.
                        dimLinePoint = action.Value as gPoint;
                        previewRotation = ((vdDimension)action.Entity).Rotation;
                    }
                }
                else if ((Type != VdConstDimType.dim_Diameter) && (Type != VdConstDimType.dim_Radial))
                {
                    // If Position is not a gPoint, dimLinePoint becomes null and LinePosition is
                    // not assigned below.
                    dimLinePoint = Position as gPoint;
                }
                // Initialisation and transforms run between PushEnable(false) and PopEnable. These
                // calls must stay paired, and no break occurs between them.
                entity = new vdDimension();
                entity.SetUnRegisterDocument(Document);
                Document.UndoHistory.PushEnable(false);
                entity.InitializeProperties();
                entity.setDocumentDefaults();
                entity.dimType = Type;
                entity.DefPoint1 = firstDefPoint;
                if (secondDefPoint != null)
                {
                    entity.DefPoint2 = secondDefPoint;
                }
                if (thirdDefPoint != null)
                {
                    entity.DefPoint3 = thirdDefPoint;
                }
                // For angular dimensions the vertex is DefPoint1 and the two endpoints go to
                // DefPoint3 and DefPoint4, while DefPoint2 keeps the first endpoint set above.
                if (entity.dimType == VdConstDimType.dim_Angular)
                {
                    entity.DefPoint1 = firstDefPoint;
                    entity.DefPoint3 = secondDefPoint;
                    entity.DefPoint4 = thirdDefPoint;
                    if (Rotation == 1.0)
                    {
                        entity.AngularType = VdConstDimAngularType.Length;
                    }
                }
                // previewRotation is 0.0 unless the interactive preview ran, so an AutoRotated
                // call with a supplied Position gets rotation 0.
                if (!AutoRotated)
                {
                    entity.Rotation = Rotation;
                }
                else
                {
                    entity.Rotation = previewRotation;
                }
                if (dimLinePoint != null)
                {
                    entity.LinePosition = dimLinePoint;
                }
                // The entity is updated with user-space points, then moved by dimToWorld and
                // updated again once its HorizontalRotation is known.
                entity.Update();
                entity.Transformby(dimToWorld);
                // HorizontalRotation is the direction of the entity's ECS X axis as seen through
                // World2UserMatrix. If the ECS is the identity and World2UserMatrix turns by 90°,
                // (0,0) and (1,0) map to (0,0) and (0,1), giving π/2.
                gPoint ecsOriginInUser = this.Document.World2UserMatrix.Transform(entity.ECSMatrix.Transform(new gPoint(0.0, 0.0)));
                gPoint ecsXAxisInUser = this.Document.World2UserMatrix.Transform(entity.ECSMatrix.Transform(new gPoint(1.0, 0.0)));
                entity.HorizontalRotation = ecsOriginInUser.GetAngle(ecsXAxisInUser);
                entity.Update();
                Document.UndoHistory.PopEnable();
                // StoreUndoGroup(true, ...) opens the group. Each later path closes it with
                // StoreUndoGroup(false, ...), whether the text placement is cancelled or the
                // entity is added.
                Document.UndoHistory.StoreUndoGroup(true, "CmdDim");
                if ((entity.dimType == VdConstDimType.dim_Diameter) || (entity.dimType == VdConstDimType.dim_Radial))
                {
                    // Diameter and radial dimensions then let the user drag a grip.
                    // CmdMoveGripPoints moves grip index 0 of a one-item selection holding the
                    // entity, starting from TextPosition in user coordinates.
                    this.Prompt("Location:");
                    vdSelection entities = new vdSelection("test");
                    entities.AddItem((vdFigure)entity, false, vdSelection.AddItemCheck.Nochecking);
                    vdArray<Int32Array> gripIndices = new vdArray<Int32Array>();
                    Int32Array array = new Int32Array();
                    array.AddItem(0);
                    gripIndices.AddItem(array);
                    gPoint textGripStart = entity.TextPosition;
                    textGripStart = this.Document.World2UserMatrix.Transform(textGripStart);
                    CmdMoveGripPoints textGripMove = new CmdMoveGripPoints(textGripStart, this.Document.ActiveLayOut, entities, gripIndices);
                    this.Document.ActionAdd(textGripMove);
                    StatusCode textGripStatus = this.Document.ActionWaitToFinish(textGripMove, true);
                    this.Prompt(null);
                    // Cancelling the placement closes the undo group and ends with an error, and
                    // the entity is never added to the layout.
                    if (textGripStatus != StatusCode.Success)
                    {
                        Document.UndoHistory.StoreUndoGroup(false, "CmdDim");
                        break;
                    }
                }
                // The dimension enters the layout only after every interactive step has succeeded.
                this.Document.ActionLayout.Entities.AddItem(entity);
                // The source figure becomes ReferenceObj only when useAsReference is still set and
                // the figure suits the type. Polyline sources reach the last branch, for an
                // angular arc segment or an aligned chord, and also store the segment index in
                // param1.
                if ((Type == VdConstDimType.dim_Diameter) || (Type == VdConstDimType.dim_Radial))
                {
                    if (useAsReference)
                    {
                        entity.ReferenceObj = figure;
                    }
                }
                else if (((Type == VdConstDimType.dim_Aligned) || (Type == VdConstDimType.dim_Rotated)) && (figure is vdLine))
                {
                    if (useAsReference)
                    {
                        entity.ReferenceObj = figure;
                    }
                }
                else if ((Type == VdConstDimType.dim_Angular) && (figure is vdArc))
                {
                    if (useAsReference)
                    {
                        entity.ReferenceObj = figure;
                    }
                }
                else if ((figure is vdPolyline) && useAsReference)
                {
                    entity.ReferenceObj = figure;
                    entity.param1 = dimSegmentIndex;
                }
                Document.UndoHistory.StoreUndoGroup(false, "CmdDim");
                Document.ActionDrawFigure(entity);
                dimSucceeded = true;
            } while (false);
            // Every exit through the loop's end lands here. The kept world-to-user transform is
            // written back between PushEnable(false) and PopEnable, and then the end or error
            // event is raised.
            Document.UndoHistory.PushEnable(false);
            Document.World2UserMatrix = savedWorld2User;
            Document.UndoHistory.PopEnable();
            if (dimSucceeded)
            {
                if (Document != null)
                {
                    Document.RaiseActionEnd("CmdDim");
                }
            }
            else if (Document != null)
            {
                Document.RaiseActionError("CmdDim");
            }
            return dimSucceeded;
        }

        /// <summary>
        /// Runs the point command on a new vdCommandAction for the document. A null argument is
        /// passed, and CmdPoint's IsObjectUser check decides from it whether the user is asked.
        /// </summary>
        public static void PointEx(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.CmdPoint(null);
        }

        /// <summary>
        /// Creates one vdPoint in the action layout. The point is picked when IsObjectUser accepts
        /// the argument; otherwise the argument is read as a gPoint in user coordinates. Either way
        /// it is moved to world by User2WorldMatrix. Only a failed pick raises the error event.
        /// </summary>
        public bool CmdPoint(object point)
        {
            if ((this.Document != null) && this.Document.RaiseActionStart("CmdPoint"))
            {
                return false;
            }
            gPoint pointLocation;
            if (this.IsObjectUser(point))
            {
                this.Prompt("Point:");
                StatusCode pointPickStatus = this.Document.ActionUtility.getUserPoint(out pointLocation);
                this.Prompt(null);
                if (pointPickStatus != StatusCode.Success)
                {
                    if (this.Document != null)
                    {
                        this.Document.RaiseActionError("CmdPoint");
                    }
                    return false;
                }
            }
            else
            {
                pointLocation = point as gPoint;
            }
            // Initialisation and the user-to-world transform run between PushEnable(false) and
            // PopEnable. The add and draw that follow run after PopEnable.
            vdPoint entity = new vdPoint();
            entity.SetUnRegisterDocument(this.Document);
            this.Document.UndoHistory.PushEnable(false);
            entity.InitializeProperties();
            entity.setDocumentDefaults();
            entity.InsertionPoint = pointLocation;
            entity.Transformby(this.Document.User2WorldMatrix);
            this.Document.UndoHistory.PopEnable();
            this.Document.ActionLayout.Entities.AddItem(entity);
            this.Document.ActionDrawFigure(entity);
            if (this.Document != null)
            {
                this.Document.RaiseActionEnd("CmdPoint");
            }
            return true;
        }

        /// <summary>
        /// Each of the static View3D_ helpers below builds a vdCommandAction on the given document
        /// and passes one fixed keyword to View3D. The helpers differ only in that keyword.
        /// </summary>
        public static void View3D_Render(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("RENDER");
        }

        public static void View3D_RenderOn(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("RENDERON");
        }

        public static void View3D_Shade(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("SHADE");
        }

        public static void View3D_ShadeOn(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("SHADEON");
        }

        public static void View3D_Hide(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("HIDE");
        }

        public static void View3D_Wire(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("WIRE");
        }

        public static void View3D_Wire2d(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("WIRE2D");
        }

        public static void View3D_Vrot(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VROT");
        }

        public static void View3D_VCrot(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VCROT");
        }

        public static void View3D_VWorld(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VWORLD");
        }

        public static void View3D_VBottom(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VBOTTOM");
        }

        public static void View3D_VTop(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VTOP");
        }

        public static void View3D_VBack(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VBACK");
        }

        public static void View3D_VFront(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VFRONT");
        }

        public static void View3D_VLeft(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VLEFT");
        }

        public static void View3D_VRight(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VRIGHT");
        }

        public static void View3D_VINE(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VINE");
        }

        public static void View3D_VINW(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VINW");
        }

        public static void View3D_VISE(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VISE");
        }

        public static void View3D_VISW(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            action.View3D("VISW");
        }
    }
}

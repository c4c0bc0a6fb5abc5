/*
 * Holds the curve-editing commands of the command action: splitting a curve into separate pieces,
 * replacing it with a polyline through its division points, adding point figures at those points,
 * and offsetting it toward a picked side. The four commands share one pattern. They stop at once
 * when RaiseActionStart returns true. For each argument, IsObjectUser decides whether to prompt
 * the user or to cast the passed object. Any failure jumps to the finish label, which raises the
 * action-error event and returns false. Document changes are bracketed by opening and closing
 * StoreUndoGroup calls, and static helpers run the commands with null arguments.
 */
using System;
using System.Collections.Generic;
using System.Security.Permissions;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Control;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
    {
        /// <summary>
        /// Splits a curve at the points returned by Divide by breaking it once per point, so the
        /// curve becomes separate figures; returns true when at least two division points were
        /// produced.
        /// </summary>
        public bool CmdDivideToCurves(object entity, object numSegments)
        {
            if (Document != null)
            {
                // A true result from RaiseActionStart ends the command with false and skips the
                // error event raised at finish.
                if (Document.RaiseActionStart("CmdDivideToCurves"))
                    return false;
            }

            vdFigure nEntity;
            vdCurve aEntity;
            gPoint pickPoint = null;
            if (IsObjectUser(entity))
            {
                Prompt("Select Entity:");
                // The prompt is cleared before the status check so it is reset even when the
                // selection fails or is cancelled.
                StatusCode nStatusCode = Document.ActionUtility.getUserEntity(out nEntity, out pickPoint, vdDocument.LockLayerMethodEnum.EnableAll);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
                // A picked figure that is not a vdCurve aborts the command, since Divide and Break
                // exist only on curves.
                if (!(nEntity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)nEntity;
            }
            else
            {
                if (!(entity is vdFigure))
                    goto finish;
                if (!(entity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)entity;
            }

            int nSeg;
            if (IsObjectUser(numSegments))
            {
                Prompt("Number Of Segments:");
                StatusCode nStatusCode = Document.ActionUtility.getUserInt(out nSeg);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
            }
            else
                nSeg = (int)numSegments;

            // The undo group is opened before the division and break steps, so all later changes
            // undo together; both the success path and the finish path close it.
            Document.UndoHistory.StoreUndoGroup(true, "DIVIDETOCURVES");
            var fullCircleArc = Document.EnableFullCircleArc;
            gPoints tmpList = new gPoints();
            tmpList = aEntity.Divide(nSeg);
            // For an arc whose start and end angles match after FixAngle, within
            // DefaultAngularEquality, the division points come from a circle with the same center
            // and radius, and the arc is reset to span 0 to 2π.
            if (aEntity is vdArc && fullCircleArc)
            {
                var nArc = aEntity as vdArc;
                if (Globals.AreEqual(Globals.FixAngle(nArc.StartAngle), Globals.FixAngle(nArc.EndAngle), Globals.DefaultAngularEquality))
                {
                    MiviTro.Professional.vdFigures.vdCircle tmpCircle = new MiviTro.Professional.vdFigures.vdCircle(Document, nArc.Center, nArc.Radius);
                    tmpList = tmpCircle.Divide(nSeg);
                    nArc.StartAngle = 0;
                    nArc.EndAngle = Math.PI * 2;
                }
            }

            if (tmpList != null)
            {
                // Fewer than two division points leaves nothing to break, so control falls through
                // to finish.
                if (tmpList.Count >= 2)
                {
                    vdCurve aCEntity = aEntity;
                    // The last division point is never used as a break point. After each break,
                    // the figure returned by Break becomes the curve that the next break works on.
                    for (int i = 0; i < tmpList.Count - 1; i++)
                    {
                        if(i==0)
                        {
                            // For an ellipse the first division point is skipped, so no break is
                            // made there.
                            if (aCEntity is vdEllipse)
                            {
                                continue;
                            }
                        }
                        if (aCEntity == null)
                            continue;
                        // Passing the same point as both break points splits the curve at a single
                        // location.
                        aCEntity.Break(tmpList[i], tmpList[i], out var nFigure);
                        // When Break returns no figure, the current curve stays the same and the
                        // next point is tried on it.
                        if (nFigure == null)
                            continue;
                        // A non-curve result aborts through finish. Pieces already drawn stay in
                        // the document, inside the undo group that finish closes.
                        if (!(nFigure is vdCurve))
                            goto finish;
                        aCEntity = nFigure as vdCurve;

                        // Only the figure from the first break is checked: an arc whose angles
                        // coincide is widened to a full 0 to 2π span.
                        if (i == 0)
                        {
                            if (nFigure is vdArc)
                            {
                                var nArc = nFigure as vdArc;
                                if (Globals.AreEqual(Globals.FixAngle(nArc.StartAngle), Globals.FixAngle(nArc.EndAngle), Globals.DefaultAngularEquality))
                                {
                                    nArc.StartAngle = 0;
                                    nArc.EndAngle = Math.PI * 2;
                                }
                            }
                        }
                        
                        // The new piece is drawn and the curve now being broken is invalidated so
                        // its changed shape is redrawn.
                        Document.ActionDrawFigure(nFigure);
                        aCEntity.Invalidate();
                    }
                    if (Document != null)
                    {
                        Document.UndoHistory.StoreUndoGroup(false, "DIVIDETOCURVES");
                        Document.RaiseActionEnd("CmdDivideToCurves");
                    }
                    return true;
                }
            }

        finish:
            if (Document != null)
            {
                Document.UndoHistory.StoreUndoGroup(false, "DIVIDETOCURVES");
                Document.RaiseActionError("CmdDivideToCurves");
            }
            return false;
        }

        /// <summary>
        /// Static entry point that builds a command action on the given document and runs CmdDivide
        /// with null for both arguments, leaving IsObjectUser to decide whether to prompt.
        /// </summary>
        public static void DivideEx(vdDocument doc)
        {
            vdCommandAction nCommandAction = new vdCommandAction(doc);
            nCommandAction.CmdDivide(null, null);
        }

        /// <summary>
        /// Replaces a curve with a new polyline through its division points and marks the original
        /// as deleted; returns true on success.
        /// </summary>
        public bool CmdDivide(object entity, object numSegments)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdDivide"))
                    return false;
            }

            vdFigure nEntity;
            vdCurve aEntity;
            gPoint pickPoint = null;
            if (IsObjectUser(entity))
            {
                Prompt("Select Entity:");
                StatusCode nStatusCode = Document.ActionUtility.getUserEntity(out nEntity, out pickPoint, vdDocument.LockLayerMethodEnum.EnableAll);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
                if (!(nEntity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)nEntity;
            }
            else
            {
                if (!(entity is vdFigure))
                    goto finish;
                if (!(entity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)entity;
            }

            int nSeg;
            if (IsObjectUser(numSegments))
            {
                Prompt("Number Of Segments:");
                StatusCode nStatusCode = Document.ActionUtility.getUserInt(out nSeg);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
            }
            else
                nSeg = (int)numSegments;

            // Decides whether the new polyline is closed. A polyline counts as closed when its
            // Flag equals PlFlagCLOSE, circles and rectangles always count as closed, and an
            // ellipse counts as closed only when its start and end angles are exactly equal, with
            // no tolerance. All other curves stay open.
            bool closed = false;
            // vdImage passes the vdCurve check but is rejected here before any division.
            if (aEntity is vdImage)
                goto finish;
            if (aEntity is vdPolyline)
                closed = (aEntity as vdPolyline).Flag == VdConstPlineFlag.PlFlagCLOSE;
            else if (aEntity is vdCircle)
                closed = true;
            else if (aEntity is vdRect)
                closed = true;
            else if (aEntity is vdEllipse)
            {
                vdEllipse nElipse = aEntity as vdEllipse;
                closed = nElipse.StartAngle == nElipse.EndAngle;
            }

            gPoints tmpList = new gPoints();
            tmpList = aEntity.Divide(nSeg);

            if (tmpList != null)
            {
                if (tmpList.Count >= 2)
                {
                    // The polyline is initialized and takes on the source curve's properties
                    // through MatchProperties. Its vertex list is then emptied so that only the
                    // division points become vertices.
                    vdPolyline nPline = new vdPolyline();

                    Document.UndoHistory.StoreUndoGroup(true, "DIVIDE");
                    nPline.SetUnRegisterDocument(Document);
                    nPline.InitializeProperties();
                    nPline.setDocumentDefaults();
                    nPline.MatchProperties(aEntity, null);
                    nPline.VertexList.RemoveAll();

                    foreach (gPoint nPoint in tmpList)
                    {
                        nPline.VertexList.Add(nPoint);
                    }
                    // For closed curves the last division point is dropped and the close flag
                    // joins the last vertex back to the first; for example, five returned points
                    // give four vertices plus the closing flag.
                    if (closed)
                    {
                        nPline.VertexList.RemoveAt(nPline.VertexList.Count - 1);
                        nPline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    }
                    else
                        nPline.Flag = VdConstPlineFlag.PlFlagOPEN;

                    // The polyline is added to the active layout before the original is flagged
                    // deleted, and both changes happen inside the open undo group.
                    Document.ActionLayout.Entities.AddItem(nPline);

                    Document.ActionDrawFigure(nPline);
                    aEntity.Invalidate();
                    aEntity.Deleted = true;

                    Document.UndoHistory.StoreUndoGroup(false, "DIVIDE");
                    if (Document != null)
                        Document.RaiseActionEnd("CmdDivide");
                    return true;
                }
            }

        finish:
            if (Document != null)
                Document.RaiseActionError("CmdDivide");
            return false;
        }

        /// <summary>
        /// Static entry point that runs CmdDivideToPoints on a new command action with null for
        /// both arguments.
        /// </summary>
        public static void DivideToPointsEx(vdDocument doc)
        {
            vdCommandAction nCommandAction = new vdCommandAction(doc);
            nCommandAction.CmdDivideToPoints(null, null);
        }

        /// <summary>
        /// Adds a vdPoint figure at every division point, including both returned ends, and leaves
        /// the source curve unchanged; returns true when at least two points were produced.
        /// </summary>
        public bool CmdDivideToPoints(object entity, object numSegments)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdDivideToPoints"))
                    return false;
            }

            vdFigure nEntity;
            vdCurve aEntity;
            gPoint pickPoint = null;
            if (IsObjectUser(entity))
            {
                Prompt("Select Entity:");
                StatusCode nStatusCode = Document.ActionUtility.getUserEntity(out nEntity, out pickPoint, vdDocument.LockLayerMethodEnum.EnableAll);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
                if (!(nEntity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)nEntity;
            }
            else
            {
                if (!(entity is vdFigure))
                    goto finish;
                if (!(entity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)entity;
            }

            int nSeg;
            if (IsObjectUser(numSegments))
            {
                Prompt("Number Of Segments:");
                StatusCode nStatusCode = Document.ActionUtility.getUserInt(out nSeg);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
            }
            else
                nSeg = (int)numSegments;

            if (aEntity is vdImage)
                goto finish;

            gPoints tmpList = new gPoints();
            tmpList = aEntity.Divide(nSeg);

            if (tmpList != null)
            {
                if (tmpList.Count >= 2)
                {
                    Document.UndoHistory.StoreUndoGroup(true, "CmdDivideToPoints");

                    foreach (gPoint nPoint in tmpList)
                    {
                        vdPoint nPointFigure = new vdPoint(Document);
                        // Each point figure gets its own copy of the division point, so it does
                        // not share an instance with tmpList.
                        nPointFigure.InsertionPoint = new gPoint(nPoint);
                        Document.ActionLayout.Entities.AddItem(nPointFigure);
                        Document.ActionDrawFigure(nPointFigure);
                    }

                    Document.UndoHistory.StoreUndoGroup(false, "CmdDivideToPoints");
                    if (Document != null)
                        Document.RaiseActionEnd("CmdDivideToPoints");
                    return true;
                }
            }

        finish:
            if (Document != null)
                Document.RaiseActionError("CmdDivideToPoints");
            return false;
        }

        /// <summary>
        /// Offsets a curve by a distance toward the side of a chosen point and adds the resulting
        /// curves to the active layout. The distance is remembered in Document.OffsetDistance.
        /// </summary>
        public bool CmdOffset(object entity, object dist, object side)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdOffset"))
                    return false;
            }

            vdFigure nEntity;
            vdCurve aEntity;
            gPoint pickPoint = null;
            if (IsObjectUser(entity))
            {
                Prompt("Select Entity:");
                StatusCode nStatusCode = Document.ActionUtility.getUserEntity(out nEntity, out pickPoint, vdDocument.LockLayerMethodEnum.EnableAll);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
                if (!(nEntity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)nEntity;
            }
            else
            {
                if (!(entity is vdFigure))
                    goto finish;
                if (!(entity is vdCurve))
                    goto finish;
                aEntity = (vdCurve)entity;
            }

            double dis;
            if (IsObjectUser(dist))
            {
                // The previous OffsetDistance appears in the prompt and is passed to
                // SetAcceptedStringValues with an empty string list before the distance is read.
                var oldDist = Document.OffsetDistance;
                Document.Prompt(GlobalizedDictionary.Dictionary["Select Distance:"]+ "("+oldDist.ToString()+")");
                Document.ActionUtility.SetAcceptedStringValues(new string[]{ }, oldDist);
                var nDist = Document.ActionUtility.getUserDist(null);
                Document.Prompt(null);
                if (nDist == null)
                    goto finish;
                // getUserDist returns an object; a null or non-double result aborts the command.
                if (!(nDist is double))
                    goto finish;
                dis = (double)nDist;
                // Storing the distance lets the next offset show it as the previous value.
                Document.OffsetDistance = dis;
            }
            else
            {
                // A passed distance must be a boxed double; a boxed int fails this check and
                // aborts.
                if (!(dist is double))
                    goto finish;
                if (!(dist is double))
                    goto finish;
                dis = (double)dist;
                Document.OffsetDistance = dis;
            }

            gPoint userpoint;
            if (IsObjectUser(side))
            {
                // The side is picked through an ActionOffset action added to the layout.
                // ActionWaitToFinish waits for it to end, and its Value then holds the picked
                // point.
                Prompt("Select Side to Offset:");
                MiviTro.Professional.ActionUtility.ActionOffset nOpenFile = new MiviTro.Professional.ActionUtility.ActionOffset(Document.ActiveLayOut, aEntity, dis);
                Document.ActionLayout.ActionAdd(nOpenFile);
                StatusCode nStatusCode = Document.ActionWaitToFinish(nOpenFile, true);
                Prompt(null);
                if (nStatusCode != StatusCode.Success)
                    goto finish;
                userpoint = nOpenFile.Value as gPoint;
            }
            else
            {
                // A null side aborts the command. A non-null side that is not a gPoint becomes
                // null through the as cast.
                if (side == null)
                    goto finish;
                userpoint = side as gPoint;
            }

            if (aEntity is vdImage)
                goto finish;
            // The side point is converted from user to world coordinates, then into the curve's
            // ECS, where z is set to 0 to put it on the curve's plane, and then back to world
            // coordinates for TestOffsetSide.
            var userWorldM = Document.User2WorldMatrix;
            gPoint nWorldPoint = userWorldM.Transform(userpoint);
            var nEcm = aEntity.ECSMatrix;
            var ecsMatInv = nEcm.GetInvertion();
            gPoint nECSPoint = vdLayout.WorldToRealECSPoint(nWorldPoint, ecsMatInv);
            nECSPoint.z = 0;
            nWorldPoint = nEcm.Transform(nECSPoint);
            // TestOffsetSide sets the sign of the distance; if it returns -1, a distance of 5
            // becomes -5.
            dis *= aEntity.TestOffsetSide(nWorldPoint);

            // getOffsetCurve can return several curves. Each is detached from its owner before
            // being added to the layout and drawn. A null result skips the undo group, yet the
            // command still reports success.
            vdCurves nOffsetCurves = aEntity.getOffsetCurve(dis);
            if (nOffsetCurves != null)
            {
                Document.UndoHistory.StoreUndoGroup(true, "OFFSET");
                foreach (vdCurve nCurve in nOffsetCurves)
                {
                    nCurve.InternalSetOwner(null);
                    Document.ActionLayout.Entities.AddItem(nCurve);
                    Document.ActionDrawFigure(nCurve);
                }
                Document.UndoHistory.StoreUndoGroup(false, "OFFSET");
            }
            if (Document != null)
                Document.RaiseActionEnd("CmdOffset");
            return true;

        finish:
            if (Document != null)
                Document.RaiseActionError("CmdOffset");
            return false;
        }

        /// <summary>
        /// Static entry point that runs CmdPolyLine on a new command action with a null argument.
        /// </summary>
        public static void PolylineEx(vdDocument doc)
        {
            vdCommandAction nCommandAction = new vdCommandAction(doc);
            nCommandAction.CmdPolyLine(null);
        }

        /// <summary>
        /// Parameterless overload that calls getUserPolyline with false.
        /// </summary>
        public vdPolyline getUserPolyline()
        {
            return getUserPolyline(false);
        }
    }
}

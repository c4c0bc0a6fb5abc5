/*
 * Implements interactive drawing commands on the command-action class: a tangent line from a
 * circle, a swept polyface from a section moved along a path, an extended trim against a cutting
 * edge, outer and inner boundary polylines from a selection, subtracting curves from a polyline,
 * and inserting a bulge into a polyline. Most commands follow one pattern: raise an action-start
 * event and stop if it returns true, then take each argument either from a user prompt (when
 * IsObjectUser accepts it) or by casting the passed object, then change the document. They finish
 * with an action-end event on success or an action-error event on failure, usually reached through
 * a ferror label. The static Ex helpers create a vdCommandAction for a document and call the
 * matching command with null arguments. ExTrim relies on BreakCurveFromPoints to split each
 * crossed curve recursively at its intersection points.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Generics;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
    {

        /// <summary>
        /// Gets a circle and a start point, runs ActionTangentLineToCircle for the second point,
        /// and stores the resulting line. When the user picks, the pick point becomes the start
        /// point. When a gPoint is passed, the circle is found by a 3D pick at that point's screen
        /// position. Returns true only when the action finishes with success.
        /// </summary>
        public bool cmdTangentLineFromCircle(object FirstPoint)
        {
            // When RaiseActionStart returns true, the command is cancelled before any prompt and
            // returns false.
            if (Document != null)
                if (Document.RaiseActionStart("cmdTangentLineFromCircle")) return false;
            MiviTro.Geometry.gPoint p1 = null;
            vdCircle crv = null;
            if (IsObjectUser(FirstPoint))
            {
                vdFigure fig = null;
                MiviTro.Geometry.gPoint pt = null;
                Document.Prompt("Select First Point on a circle:");
                StatusCode ret;
                ret = Document.ActionUtility.getUserEntity(out fig, out pt);
                Document.Prompt();
                if (ret == StatusCode.Success)
                {
                    // If the picked figure is not a circle, crv stays null and the command ends in
                    // the error branch.
                    crv = fig as vdCircle;
                    p1 = new gPoint(pt);
                }
            }
            else if (FirstPoint is MiviTro.Geometry.gPoint)
            {
                p1 = FirstPoint as MiviTro.Geometry.gPoint;
                // The world point is mapped to pixel coordinates and truncated to integers, so
                // Select3d picks entities within PickSize pixels around it.
                MiviTro.Geometry.gPoint pp = Document.World2PixelMatrix.Transform(p1);
                System.Drawing.Point ppt = new System.Drawing.Point((int)pp.x, (int)pp.y);
                vdEntities entities = Document.Select3d(ppt, Document.GlobalRenderProperties.PickSize);
                // When several circles lie under the pick, the last one enumerated wins, because
                // each match overwrites crv.
                if (entities != null && entities.Count > 0)
                    foreach (vdFigure fig in entities)
                        if (fig is vdCircle)
                            crv = fig as vdCircle;
            }

            if (crv != null && p1 != null)
            {
                ActionTangentLineToCircle line = new ActionTangentLineToCircle(crv, p1, Document.ActiveLayOut);
                Document.ActionAdd(line);

                Prompt("Second Point:");
                StatusCode retStat;
                // Waits until the user ends the tangent action and gets its status, so a cancel or
                // failure skips the line creation below.
                retStat = Document.ActionWaitToFinish(line);
                Prompt();
                if (retStat == StatusCode.Success)
                {
                    // A successful action whose entity is not a vdLine still returns true but adds
                    // nothing.
                    vdLine resline = line.Entity as vdLine;
                    if (resline != null)
                    {
                        // The action's line is mapped through User2WorldMatrix before it is stored
                        // in the action layout and drawn.
                        resline.Transformby(Document.User2WorldMatrix);
                        Document.ActionLayout.Entities.AddItem(resline);
                        Document.ActionDrawFigure(resline);
                    }
                    if (Document != null) Document.RaiseActionEnd("cmdTangentLineFromCircle");
                    return true;
                }
            }
            if (Document != null) Document.RaiseActionError("cmdTangentLineFromCircle");
            return false;
        }

        /// <summary>
        /// Calls the command with all four arguments null.
        /// </summary>
        public static void cmdGenerate3dPathSectionEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdGenerate3dPathSection(null, null, null, null);
        }

        /// <summary>
        /// Sweeps a section along a path curve into a new vdPolyface and adds it to the model. The
        /// path must be a vdCurve and the section a vdCurve or vdPolyhatch. It also needs a base
        /// point and a curve resolution. Returns false through ferror when any input is missing or
        /// the mesh cannot be generated.
        /// </summary>
        public bool CmdGenerate3dPathSection(object extrusionpath, object section, object sectionbase, object CurveResolution)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdGenerate3dPathSection")) return false;
            vdFigure sec = null;
            vdFigure extr = null;
            // pt is only a holder: the entity picks overwrite it, and it later takes the section
            // base point.
            MiviTro.Geometry.gPoint pt = new gPoint();
            if (IsObjectUser(extrusionpath))
            {
                Document.Prompt("Select Path curve:");
                // The pick status is not checked here; only whether extr ends up a vdCurve decides
                // whether the command goes on.
                Document.ActionUtility.getUserEntity(out extr, out pt);
                Document.Prompt();
            }
            else
                extr = extrusionpath as vdFigure;
            if (extr != null && extr is vdCurve)
            {
                if (IsObjectUser(section))
                {
                    Document.Prompt("Select Section 2d curve:");
                    Document.ActionUtility.getUserEntity(out sec, out pt);
                    Document.Prompt();
                }
                else
                    sec = section as vdFigure;
                if (sec != null)
                    if (sec is vdCurve || sec is vdPolyhatch)
                    {
                        if (IsObjectUser(sectionbase))
                        {
                            Document.Prompt("Section Base point:");
                            StatusCode retPt = Document.ActionUtility.getUserPoint(out pt);
                            Document.Prompt();
                            // Cancelling the base-point prompt ends the command with an action
                            // error.
                            if (retPt != StatusCode.Success) goto ferror;
                        }
                        else
                            pt = sectionbase as MiviTro.Geometry.gPoint;

                        if (pt != null)
                        {
                            if (IsObjectUser(CurveResolution))
                            {
                                // The prompt shows the current crvres value in angle brackets as
                                // the default.
                                Document.Prompt(string.Format("{0}<{1}>", GlobalizedDictionary.Dictionary["Curve Resolution:"], crvres));
                                int vlresolution = 0;
                                StatusCode ret;
                                ret = Document.ActionUtility.getUserInt(out vlresolution);
                                Document.Prompt();
                                // Failed input or a value of zero or less falls back to the
                                // current crvres.
                                if (ret != StatusCode.Success || vlresolution <= 0)
                                    vlresolution = crvres;
                                CurveResolution = vlresolution;
                            }
                            // The resolution is parsed from its string form into the member
                            // crvres, so it stays as the default for later calls on this instance.
                            // A failed parse sets crvres to 0, which the clamp below raises to 4.
                            int.TryParse(CurveResolution.ToString(), System.Globalization.NumberStyles.Any, MiviTro.Serialize.Activator.GetNumberFormat(), out crvres);
                            // Resolutions under 4 are raised to 4; for example, an entry of 2
                            // samples the curves with 4.
                            if (crvres < 4)
                                crvres = 4;
                            vdPolyface np = new vdPolyface(Document);
                            vdCurve ex = extr as vdCurve;
                            // The path is sampled with crvres points, and ECSMatrix maps the
                            // samples from the curve's ECS into world coordinates.
                            MiviTro.Geometry.gPoints exPts = ex.GetSamplePoints(crvres, 0);
                            ex.ECSMatrix.Transform(exPts);
                            vdArray<gPoints> secPts = new vdArray<gPoints>();
                            MiviTro.Geometry.Vector fvec = null;
                            MiviTro.Geometry.Vector lvec = null;
                            // Only a polyline path supplies start and end tangents; other path
                            // curves pass null vectors.
                            if (extr is vdPolyline)
                            {
                                fvec = (extr as vdPolyline).StartTangent;
                                lvec = (extr as vdPolyline).EndTangent;
                            }
                            // A polyhatch gives its filled polygons, which may be several loops,
                            // while a curve gives one sampled loop. Either way secPts is a list of
                            // point sets.
                            if (sec is vdPolyhatch)
                                secPts = (sec as vdPolyhatch).HatchProperties.GetFilledPolygons(crvres, 0);
                            else
                            {
                                MiviTro.Geometry.gPoints secpts = (sec as vdCurve).GetSamplePoints(crvres, 0);
                                (sec as vdCurve).ECSMatrix.Transform(secpts);
                                secPts.AddItem(secpts);
                            }
                            // The mesh is added to the model entities and invalidated only when
                            // Generate3dPathSection reports success; otherwise control reaches the
                            // error branch.
                            if (np.Generate3dPathSection(exPts, secPts, pt, 0, 1, fvec, lvec, true, false))
                            {
                                Document.Model.Entities.AddItem(np);
                                np.Invalidate();
                                if (Document != null) Document.RaiseActionEnd("CmdGenerate3dPathSection");
                                return true;
                            }
                        }
                    }
            }
        // Reached when any input is missing or the mesh could not be generated; raises an
        // action error and returns false.
        ferror:;
            if (Document != null) Document.RaiseActionError("CmdGenerate3dPathSection");
            return false;
        }

        /// <summary>
        /// Calls ExTrim with a null edge and a null side point.
        /// </summary>
        public static void ExTrimEx(vdDocument doc)
        {
            new vdCommandAction(doc).ExTrim(null, null);
        }

        /// <summary>
        /// Trims curves against a cutting edge. The edge's outline fence-selects the candidate
        /// curves, and each crossed curve is split at its intersections. Pieces whose middle point
        /// lies on the same side as the side point are dropped. The other pieces are added to the
        /// model. No action-start event is raised here.
        /// </summary>
        public bool ExTrim(object Figure, object SidePoint)
        {
            vdCurve val = null;
            vdFigure ent = null;
            if (IsObjectUser(Figure))
            {
                MiviTro.Geometry.gPoint pt = null;
                vdFigure fig = null;
                Prompt("Pick a Polyline,Arc,Circle,Rect,Line,Ellipse,Image or Text for cutting edge:");
                StatusCode ret;
                ret = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fig, out pt);
                Prompt();
                if (ret != StatusCode.Success) goto ferror;
                ent = fig;
            }
            else
                ent = Figure as vdFigure;

            // Text and MText act as edges through their TextBox. The box corners become a closed
            // polyline, transformed by the entity's ECSMatrix. This polyline is never added to the
            // document.
            if (ent is vdText text)
            {
                Box box = new Box((text).TextBox);
                vdPolyline polyline = new vdPolyline(Document);
                polyline.VertexList.AddRange(box.GetPoints());
                polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                polyline.Transformby(ent.ECSMatrix);
                val = polyline;
            }
            else if (ent is vdMText mtext)
            {
                Box box = new Box((mtext).TextBox);
                vdPolyline polyline = new vdPolyline(Document);
                polyline.VertexList.AddRange(box.GetPoints());
                polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                polyline.Transformby(ent.ECSMatrix);
                val = polyline;
            }
            else if (ent is vdLine || ent is vdRect || ent is vdCircle || ent is vdArc || ent is vdEllipse || ent is vdImage || ent is vdPolyline)
                val = ent as vdCurve;

            if (val != null)
            {
                // The edge's sample points go from its ECS to world and then to view coordinates,
                // so the fence selection is given in view space.
                vdSelection sels = new vdSelection();
                sels.SetUnRegisterDocument(val.Document);
                MiviTro.Geometry.gPoints pts = val.GetSamplePoints();
                val.ECSMatrix.Transform(pts);
                val.Document.World2ViewMatrix.Transform(pts);
                sels.Select(RenderSelect.SelectingMode.Fence, pts);
                MiviTro.Geometry.gPoint p3 = null;
                if (IsObjectUser(SidePoint))
                {
                    Prompt("Specify the side to Trim on:");
                    // ActionExTrim runs on the active layout with the edge and candidate
                    // selection, and its Value supplies the chosen side point.
                    MiviTro.Professional.ActionUtility.ActionExTrim action = new MiviTro.Professional.ActionUtility.ActionExTrim(Document.ActiveLayOut, val, sels);
                    Document.ActionLayout.ActionAdd(action);
                    StatusCode retStat;
                    retStat = Document.ActionWaitToFinish(action);
                    Prompt();
                    if (retStat != StatusCode.Success) goto ferror;
                    p3 = action.Value as MiviTro.Geometry.gPoint;
                }
                else
                    p3 = SidePoint as MiviTro.Geometry.gPoint;
                if (p3 != null)
                {
                    // Opens the undo group before any splitting, so the splits and added pieces
                    // can be undone as one step.
                    Document.UndoHistory.StoreUndoGroup(true, "ExTrim");
                    if (sels == null || sels.Count < 1) return false;
                    vdSelection ents = new vdSelection();
                    for (int i = 0; i < sels.Count; ++i)
                    {
                        // Skips non-curves and the edge itself, which the fence along its own
                        // outline may also select.
                        if (!(sels[i] is vdCurve) || sels[i].Equals(val)) continue;
                        MiviTro.Geometry.gPoints tmp = new gPoints();
                        // Only intersection points that lie on both the edge and the candidate are
                        // collected in tmp.
                        if (!val.IntersectWith((vdCurve)sels[i], VdConstInters.VdIntOnBothOperands, tmp)) continue;
                        // A circle, or a closed ellipse, is cut only when it has at least two
                        // intersection points; with one it is left as it is.
                        if (sels[i] is vdCircle && tmp.Count < 2) continue;
                        if ((sels[i] is vdEllipse) && ((vdEllipse)sels[i]).isClosed() && tmp.Count < 2) continue;
                        BreakCurveFromPoints(tmp, (vdCurve)sels[i], ents, 0);
                    }
                    // TestOffsetSide gives a signed value, and two points are on the same side
                    // when the product of their values is positive. For example, with isvalidSide
                    // 2.5, a piece testing -1 gives -2.5 and is added, while a piece testing 3
                    // gives 7.5 and is skipped.
                    double isvalidSide = val.TestOffsetSide(p3);
                    for (int i = 0; i < ents.Count; ++i)
                    {
                        if (ents[i].Deleted) continue;
                        // Each piece's side is judged at its point at half its length.
                        double testside = val.TestOffsetSide(((vdCurve)ents[i]).getPointAtDist(((vdCurve)ents[i]).Length() / 2));
                        if (isvalidSide * testside > 0) continue;
                        Document.Model.Entities.AddItem(ents[i]);
                    }
                    Document.Redraw(false);
                    if (Document != null) Document.UndoHistory.StoreUndoGroup(false, "ExTrim");
                    if (Document != null) Document.RaiseActionEnd("ExTrim");
                    // Returns true when at least one piece or unsplit curve was collected, whether
                    // or not any was added to the model.
                    return ents.Count > 0;
                }
            }
            ferror:;
            if (Document != null) Document.RaiseActionError("ExTrim");
            return false;
        }

        /// <summary>
        /// Splits curve at each point of tmpIntersections from intersectionIndex on. A successful
        /// split marks the curve Deleted and recurses on each piece with the next index. A failed
        /// split collects the curve in newEntities. Example with points A and B on a line: the
        /// split at A gives L1 and L2. L1 fails at B and is collected. L2 splits at B into two
        /// pieces, and these are collected because B is the last point. Back in the outer loop, the
        /// deleted line is removed and the loop returns.
        /// </summary>
        internal void BreakCurveFromPoints(MiviTro.Geometry.gPoints tmpIntersections, vdCurve curve, vdSelection newEntities, int intersectionIndex)
        {
            for (int i = intersectionIndex; i < tmpIntersections.Count; ++i)
            {
                // A curve already split in an earlier pass is removed from the collected set and
                // the loop ends, because its pieces were handled by the recursion.
                if (curve.Deleted)
                {
                    newEntities.RemoveItem(curve);
                    return;
                }
                var p = tmpIntersections[i];
                vdSelection ents = new vdSelection();
                bool stat = false;
                // Only these curve types are split; any other curve stops the loop without being
                // collected.
                if ( !( ((Object)curve) is vdCircle || ((Object)curve) is vdEllipse || ((Object)curve) is vdPolyline || ((Object)curve) is vdArc || ((Object)curve) is vdLine || ((Object)curve) is vdRect )) break;
                stat = curve.Split(p, ents);
                if (stat)
                    curve.Deleted = true;
                else
                    newEntities.AddItem(curve, true, vdSelection.AddItemCheck.Nochecking);
                if (ents.Count > 0)
                    foreach (vdCurve v in ents)
                    {
                        BreakCurveFromPoints(tmpIntersections, v, newEntities, i + 1);
                        // Pieces made at the last intersection point are collected here, because
                        // the recursive call with index Count does no work for them.
                        if (i == tmpIntersections.Count - 1)
                            newEntities.AddItem(v, true, vdSelection.AddItemCheck.Nochecking);
                    }
            }
        }

        /// <summary>
        /// Builds a polyline from the outer boundary with ByBlock colour and LW_158 weight, adds it
        /// to the model and redraws. Returns false when no boundary was found.
        /// </summary>
        public static bool FindOutBoundCurveEx(vdDocument doc)
        {
            MiviTro.Geometry.Vertexes outpolyline = new vdCommandAction(doc).Find_OutBoundCurve(null);
            if (outpolyline != null && outpolyline.Count > 0)
            {
                vdPolyline poly = new vdPolyline(doc);
                poly.PenColor.ByBlock = true;
                poly.LineWeight = VdConstLineWeight.LW_158;
                poly.VertexList = new Vertexes(outpolyline);
                doc.Model.Entities.AddItem(poly);
                doc.Redraw();
                return true;
            }
            return false;
        }

        /// <summary>
        /// Computes the outer boundary of the selected entities. CmdSelect makes the selection,
        /// which is then read back through the VDRAW_PREVIOUS_SELSET selection set. Returns null
        /// and raises an action error when the selection is empty or no boundary is found.
        /// </summary>
        public MiviTro.Geometry.Vertexes Find_OutBoundCurve(object SelSet)
        {
            if (Document != null)
                if (Document.RaiseActionStart("FindOutBoundCurve")) return null;
            if (CmdSelect(SelSet))
            {
                MiviTro.Geometry.Vertexes vertexes = null;
                vdSelection sel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                if (sel != null && sel.Count > 0)
                {
                    vdEntities ents = new vdEntities(sel.ToArray());
                    BoundaryPoly.BoundaryPolyFlags flag =
                        BoundaryPoly.BoundaryPolyFlags.Flat2d |
                        BoundaryPoly.BoundaryPolyFlags.IgnoreHatchedEntities |
                        BoundaryPoly.BoundaryPolyFlags.RemoveInlinePoints;
                    // The value passed with the entities is half the active render's PixelSize.
                    // The flags ask for a flat 2D result that ignores hatched entities and removes
                    // inline points.
                    vertexes = BoundaryPoly.getOuterBoundaryPoly(Document, ents, Document.ActiveActionRender.PixelSize * 0.5, System.Windows.Forms.Keys.Escape, flag);
                    if (vertexes != null && vertexes.Count != 0)
                    {
                        if (Document != null) Document.RaiseActionEnd("FindOutBoundCurve");
                        return vertexes;
                    }
                }
            }
            if (Document != null) Document.RaiseActionError("FindOutBoundCurve");
            return null;
        }

        /// <summary>
        /// Same as the outer-boundary helper, but for the inner boundary with null selection and
        /// null point arguments.
        /// </summary>
        public static bool FindInBoundCurveEx(vdDocument doc)
        {
            MiviTro.Geometry.Vertexes outpolyline = new vdCommandAction(doc).Find_InBoundCurve(null, null);
            if (outpolyline != null && outpolyline.Count > 0)
            {
                vdPolyline poly = new vdPolyline(doc);
                poly.PenColor.ByBlock = true;
                poly.LineWeight = VdConstLineWeight.LW_158;
                poly.VertexList = new Vertexes(outpolyline);
                doc.Model.Entities.AddItem(poly);
                doc.Redraw();
                return true;
            }
            return false;
        }

        /// <summary>
        /// Computes the boundary around a point from the selected entities. A point entered by the
        /// user is mapped from user to world coordinates; a passed gPoint is used without
        /// transformation. Returns null on a cancelled prompt, a non-gPoint argument, an empty
        /// selection or no boundary.
        /// </summary>
        public MiviTro.Geometry.Vertexes Find_InBoundCurve(object SelSet, object Point)
        {
            if (Document != null)
                if (Document.RaiseActionStart("Find_InBoundCurve")) return null;
            if (CmdSelect(SelSet))
            {
                vdSelection sel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                MiviTro.Geometry.gPoint p1 = null;
                if (IsObjectUser(Point))
                {
                    Prompt("Point:");
                    StatusCode retStat2;
                    retStat2 = Document.ActionUtility.getUserPoint(out p1);
                    Prompt();
                    if (retStat2 != StatusCode.Success) goto ferror;
                    p1 = Document.User2WorldMatrix.Transform(p1);
                }
                else
                {
                    p1 = Point as MiviTro.Geometry.gPoint;
                    if (p1 == null) goto ferror;
                }
                MiviTro.Geometry.Vertexes vertexes = null;
                if (sel != null && sel.Count > 0)
                {
                    vdEntities ents = new vdEntities(sel.ToArray());
                    BoundaryPoly.BoundaryPolyFlags flag =
                        BoundaryPoly.BoundaryPolyFlags.Flat2d |
                        BoundaryPoly.BoundaryPolyFlags.IgnoreHatchedEntities |
                        BoundaryPoly.BoundaryPolyFlags.RemoveInlinePoints;
                    vertexes = BoundaryPoly.getBoundaryPoly(p1, Document, ents, Document.ActiveActionRender.PixelSize * 0.5, System.Windows.Forms.Keys.Escape, flag);
                    if (vertexes != null && vertexes.Count != 0)
                    {
                        if (Document != null) Document.RaiseActionEnd("Find_InBoundCurve");
                        return vertexes;
                    }
                }
            }
            ferror:;
            if (Document != null) Document.RaiseActionError("Find_InBoundCurve");
            return null;
        }

        public static bool CmdSubstractCurvesFromPolyEx(vdDocument doc)
        {
            return new vdCommandAction(doc).CmdSubstractCurvesFromPoly(null, null, true);
        }

        /// <summary>
        /// Subtracts selected curves from a polyline. It always works on a copy: a polyline is
        /// cloned and a vdRect is converted by AsPolyline, so the source figure is not changed. The
        /// copy is added to the action layout only when at least one SubtractSimple call changes
        /// it. Returns true once a selection was made, even when nothing was subtracted.
        /// </summary>
        public bool CmdSubstractCurvesFromPoly(object MainFigure, object SubstractCurves, bool MoveAfterOperation)
        {
            if (Document != null)
                if (Document.RaiseActionStart("SubstractCurvesFromPoly")) return false;
            vdPolyline val;
            if (IsObjectUser(MainFigure))
            {
                Prompt("Pick Polyline:");
                vdFigure fig = null;
                MiviTro.Geometry.gPoint pt = null;
                StatusCode retStat;
                retStat = Document.ActionUtility.getUserEntity(out fig, out pt, vdDocument.LockLayerMethodEnum.EnableAll);
                Prompt();
                if (retStat != StatusCode.Success) goto ferror;
                // Only polylines and rects are accepted as the main figure; anything else ends
                // with an action error.
                if (!(fig is vdPolyline) && !(fig is vdRect)) goto ferror;
                if (fig is vdRect)
                    val = (fig as vdRect).AsPolyline();
                else
                    val = (vdPolyline)fig.Clone(Document);
            }
            else if (MainFigure is vdPolyline)
                val = ((vdPolyline)MainFigure).Clone(Document) as vdPolyline;
            else if (MainFigure is vdRect)
                val = (MainFigure as vdRect).AsPolyline();
            else goto ferror;
            if (val != null)
            {
                if (CmdSelect(SubstractCurves))
                {
                    vdSelection sel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                    // An empty selection ends the command before the undo group is opened.
                    if (sel == null || sel.Count < 1) goto ferror;
                    if (Document != null) Document.UndoHistory.StoreUndoGroup(true, "SubstractCurvesFromPoly");
                    bool boleRes = false;
                    foreach (vdFigure v in sel)
                        if (v != null && v is vdCurve)
                            if (val.SubtractSimple(v as vdCurve, Geometry.Globals.DefaultPointEquality))
                                boleRes = true;
                    if (boleRes)
                    {
                        val.Update();
                        val.Invalidate();
                        Document.ActionLayout.Entities.AddItem(val);
                        if (Document != null) Document.ActionDrawFigure(val);
                        // The copy's bounding-box centre, expressed in user coordinates, becomes
                        // the base point handed to CmdMove when MoveAfterOperation is true.
                        MiviTro.Geometry.gPoint p = val.BoundingBox.MidPoint;
                        p = Document.World2UserMatrix.Transform(p);
                        if (MoveAfterOperation)
                            CmdMove(val, p, null);
                    }
                    if (Document != null) Document.UndoHistory.StoreUndoGroup(false, "SubstractCurvesFromPoly");
                    if (Document != null) Document.RaiseActionEnd("SubstractCurvesFromPoly");
                    return true;
                }
            }
        ferror:;
            if (Document != null) Document.RaiseActionError("SubstractCurvesFromPoly");
            return false;
        }

        /// <summary>
        /// Calls the bulge command with all four arguments null.
        /// </summary>
        public static bool CmdCreatePolylineBulgeEx(vdDocument doc)
        {
            return new vdCommandAction(doc).CmdCreatePolylineBulge(null, null, null, null);
        }
        /// <summary>
        /// Adds a bulge to a polyline from start, end and mid points. Each point is mapped from
        /// user to world coordinates. Unlike the subtraction command, it changes the picked or
        /// passed polyline itself. Any argument of the wrong type, or a cancelled prompt, ends with
        /// an action error.
        /// </summary>
        public bool CmdCreatePolylineBulge(object Polyline, object StartPoint, object EndPoint, object MidPoint)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdCreatePolylineBulge")) return false;
            if (Document != null)
            {
                vdPolyline poly;

                if (IsObjectUser(Polyline))
                {
                    Prompt("Pick Polyline:");
                    vdFigure fig = null;
                    MiviTro.Geometry.gPoint wp = null;
                    StatusCode retStat;
                    retStat = Document.ActionUtility.getUserEntity(out fig, out wp, vdDocument.LockLayerMethodEnum.EnableAll);
                    Prompt();
                    // The pick must be a vdPolyline; a vdRect is not accepted here.
                    if (retStat != StatusCode.Success || !(fig is vdPolyline)) goto ferror;
                    poly = fig as vdPolyline;
                }
                else if (Polyline is vdPolyline)
                    poly = Polyline as vdPolyline;
                else
                    goto ferror;
                if (poly != null)
                {
                    MiviTro.Geometry.gPoint p1 = null, p2 = null, p3 = null;
                    if (IsObjectUser(StartPoint))
                    {
                        Prompt("Select Start Point of Bulge:");
                        StatusCode retP1 = Document.ActionUtility.getUserPoint(out p1);
                        Prompt();
                        if (retP1 != StatusCode.Success) goto ferror;
                    }
                    else if (StartPoint is MiviTro.Geometry.gPoint)
                        p1 = StartPoint as MiviTro.Geometry.gPoint;
                    else
                        goto ferror;
                    if (p1 != null)
                    {
                        MiviTro.Geometry.gPoint pm1 = Document.User2WorldMatrix.Transform(p1);
                        if (IsObjectUser(EndPoint))
                        {
                            Prompt("Select End Point of Bulge:");
                            StatusCode retP2 = Document.ActionUtility.getUserPoint(out p2);
                            Prompt();
                            if (retP2 != StatusCode.Success) goto ferror;
                        }
                        else if (EndPoint is MiviTro.Geometry.gPoint)
                            p2 = EndPoint as MiviTro.Geometry.gPoint;
                        else
                            goto ferror;
                        if (p2 != null)
                        {
                            MiviTro.Geometry.gPoint pm2 = Document.User2WorldMatrix.Transform(p2);
                            if (IsObjectUser(MidPoint))
                            {
                                Prompt("Select Mid Point of Bulge:");
                                StatusCode retP3 = Document.ActionUtility.getUserPoint(out p3);
                                Prompt();
                                if (retP3 != StatusCode.Success) goto ferror;
                            }
                            else if (MidPoint is MiviTro.Geometry.gPoint)
                                p3 = MidPoint as MiviTro.Geometry.gPoint;
                            else
                                goto ferror;
                            if (p3 != null)
                            {
                                MiviTro.Geometry.gPoint pm3 = Document.User2WorldMatrix.Transform(p3);

                                // Opens an undo group before the polyline changes, so CreateBulge
                                // can be undone as one step.
                                if (Document != null) Document.UndoHistory.StoreUndoGroup(true, "SubstractCurvesFromPoly");
                                poly.Invalidate();
                                // The result of CreateBulge is returned as it is, and the
                                // action-end event is raised even when it is false.
                                bool ret = poly.CreateBulge(pm1, pm2, pm3);
                                Document.ActionDrawFigure(poly);
                                if (Document != null) Document.UndoHistory.StoreUndoGroup(false, "CmdCreatePolylineBulge");
                                if (Document != null) Document.RaiseActionEnd("CmdCreatePolylineBulge");
                                return ret;
                            }
                        }
                    }
                }
            }
        ferror:;
            if (Document != null) Document.RaiseActionError("CmdCreatePolylineBulge");
            return false;
        }

        /// <summary>
        /// Calls CmdCreatePolylineAutoBulge with both arguments null and returns its result.
        /// </summary>
        public static bool CmdCreatePolylineAutoBulgeEx(vdDocument doc)
        {
            return new vdCommandAction(doc).CmdCreatePolylineAutoBulge(null, null);
        }
    }
}

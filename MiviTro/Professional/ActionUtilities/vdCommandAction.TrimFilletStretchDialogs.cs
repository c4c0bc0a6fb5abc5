/*
 * Implements the interactive and scripted forms of the Extend, Trim, Fillet and Stretch drawing
 * commands, plus thin wrappers that open the attribute, print, point-style, layer and layout-split
 * dialogs. Each command follows the same lifecycle on the Document. RaiseActionStart can veto it,
 * each step either prompts the user or takes a caller-supplied value, and the command ends with
 * exactly one RaiseActionEnd on success or one RaiseActionError on failure. Extend, Trim and the
 * window Stretch read their working set from the "VDRAW_PREVIOUS_SELSET" selection after CmdSelect
 * succeeds. Geometry edits that add or delete entities are bracketed by paired
 * StoreUndoGroup(true/false) calls, so they undo as one step.
 */
using System;
using System.Collections.Generic;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Dialogs;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
    {
        public static void ExtendEx(vdDocument doc)
        {
            // Creates a throwaway command action bound to doc and passes the document's
            // EdgeExtendTrim setting as the third argument.
            new vdCommandAction(doc).CmdExtend(null, null, doc.EdgeExtendTrim);
        }
        public bool CmdExtend(object BoundEntities, object ObjectToExtend)
        {
            // A true result from RaiseActionStart cancels the command before any selection or
            // prompt happens; false is returned in that case.
            if (Document != null && Document.RaiseActionStart("CmdExtend"))
                return false;

            vdFigure Figure;
            vdCurve Curve;
            gPoint SelPoint;
            // LExtend accumulates success across every pick, so the command reports success if at
            // least one curve was extended.
            bool LExtend = false;


            if (!CmdSelect(BoundEntities))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdExtend");
                return false;
            }
            // LSel is the boundary set handed to every Extend call below; the curves being
            // extended are picked separately.
            vdSelection LSel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");

            if (IsObjectUser(ObjectToExtend))
            {
                // Keeps asking for curves to extend until the pick returns anything other than
                // Success, such as the user cancelling.
                while (true)
                {
                    Prompt("Select Entity to Extend:");
                    StatusCode Ret = ActionExtend.getUserEntityOneClick(false, LSel, Document.ActionLayout, out Figure,
                        out SelPoint, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.DisableAll);
                    Prompt(null);
                    if (Ret != StatusCode.Success)
                        break;

                    // Picks that are not curves are ignored and the prompt repeats rather than
                    // ending the loop.
                    if (!(Figure is vdCurve))
                        continue;
                    Curve = (vdCurve)Figure;
                    // The raw pick is snapped onto the curve in user coordinates and only then
                    // converted to world coordinates, the space Extend is called with.
                    SelPoint = Curve.getUserPointNearest(Document, SelPoint);
                    if (SelPoint == null)
                        break;
                    SelPoint = Document.User2WorldMatrix.Transform(SelPoint);
                    bool Rsl = Curve.Extend(LSel, SelPoint);
                    // Rsl is evaluated first, so one failed extend never clears an earlier
                    // success.
                    LExtend = Rsl || LExtend;
                    if (Rsl)
                        Curve.Invalidate();
                }
            }
            else if (ObjectToExtend is object[])
            {
                // Scripted form: the argument must be a two-element array {curve, pick point}.
                // GetUpperBound(0) == 1 means exactly two items; any other shape leaves LExtend
                // false and ends in an error.
                object[] aa = (object[])ObjectToExtend;
                if (aa.GetUpperBound(0) == 1 && aa[0] is vdFigure && aa[0] is vdCurve)
                {
                    Curve = (vdCurve)aa[0];
                    SelPoint = aa[1] as gPoint;
                    SelPoint = Document.User2WorldMatrix.Transform(SelPoint);
                    LExtend = Curve.Extend(LSel, SelPoint);
                    if (LExtend)
                        Curve.Invalidate();
                }
            }

            // The end or error event depends only on whether something was extended, not on
            // whether the pick loop was cancelled.
            if (LExtend)
            {
                if (Document != null)
                    Document.RaiseActionEnd("CmdExtend");
            }
            else
            {
                if (Document != null)
                    Document.RaiseActionError("CmdExtend");
            }
            return LExtend;
        }

        public static void TrimEx(vdDocument doc)
        {
            // Same wrapper pattern as ExtendEx, passing the document's EdgeExtendTrim setting as a
            // third argument.
            new vdCommandAction(doc).CmdTrim(null, null, doc.EdgeExtendTrim);
        }
        public bool CmdTrim(object BoundEntities, object ObjectToTrim)
        {
            if (Document != null && Document.RaiseActionStart("CmdTrim"))
                return false;

            vdFigure Figure;
            vdCurve Curve, Curve2;
            gPoint SelPoint;
            bool LTrim = false;

            if (!CmdSelect(BoundEntities))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdTrim");
                return false;
            }
            vdSelection LSel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");



            // The pick loop mirrors CmdExtend, but it picks on ActiveLayOut and keeps the boundary
            // set in step with each trim result.
            if (IsObjectUser(ObjectToTrim))
            {
                while (true)
                {
                    Prompt("Select vdCurve to Trim:");
                    StatusCode Ret = ActionTrim.getUserEntityOneClick(false, LSel, Document.ActiveLayOut, out Figure,
                        out SelPoint, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.DisableAll);
                    Prompt(null);
                    if (Ret != StatusCode.Success)
                        break;

                    if (!(Figure is vdCurve))
                        continue;
                    Curve = (vdCurve)Figure;
                    SelPoint = Curve.getUserPointNearest(Document, SelPoint);
                    if (SelPoint == null)
                        break;
                    SelPoint = Document.User2WorldMatrix.Transform(SelPoint);
                    // Both the boundary set and the picked curve are invalidated before Trim
                    // alters them, so their previous display is cleared.
                    LSel.Invalidate();
                    Curve.Invalidate();
                    Curve2 = null;
                    bool Rsl = Curve.Trim(LSel, SelPoint, out Curve2);
                    // When Trim splits the curve, the new piece Curve2 joins LSel. Because LSel is
                    // the boundary set passed to the next Trim, later picks in this loop can trim
                    // against that piece.
                    if (Rsl && Curve2 != null)
                        LSel.AddItem(Curve2, true, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.Nochecking);
                    // A curve that Trim marked Deleted is taken out of LSel, so later iterations
                    // no longer use it as a boundary.
                    if (Rsl && Curve.Deleted)
                        LSel.RemoveItem(Curve);
                    LTrim = Rsl || LTrim;

                }
            }
            else if (ObjectToTrim is object[])
            {
                object[] aa = (object[])ObjectToTrim;
                // Scripted form takes {curve, point} as in CmdExtend. Only the boolean result is
                // kept; any split piece is not added to LSel.
                if (aa.GetUpperBound(0) == 1 && aa[0] is vdFigure && aa[0] is vdCurve)
                {
                    Curve = (vdCurve)aa[0];
                    SelPoint = aa[1] as gPoint;
                    SelPoint = Document.User2WorldMatrix.Transform(SelPoint);
                    LSel.Invalidate();
                    LTrim = Curve.Trim(LSel, SelPoint, out Curve2);
                }

            }
            if (LTrim)
            {
                if (Document != null)
                    Document.RaiseActionEnd("CmdTrim");
            }
            else
            {
                if (Document != null)
                    Document.RaiseActionError("CmdTrim");
            }
            return LTrim;
        }
        //-------------(FLET COMMAND)-------------
        public static void FilletEx(vdDocument doc)
        {
            // Delegates to CmdFillet with null arguments and therefore to CmdFilletRadius with a
            // zero radius.
            new vdCommandAction(doc).CmdFillet(null, null);
        }
        public static void FilletRadiusEx(vdDocument doc)
        {
            // Passes null for the radius and both entities; each of those goes through the same
            // IsObjectUser test as a user-supplied value.
            new vdCommandAction(doc).CmdFilletRadius(null, null, null);
        }
        public bool CmdFilletRadius(object EntityObject1, object EntityObject2, object Radius)
        {
            if (Document != null && Document.RaiseActionStart("CmdFillet"))
                return false;

            bool LDone = false;
            vdFigure Figure;
            vdFigure Figure2;
            vdCurve Curve1, Curve2;
            gPoint SelectionPoint1 = null;
            gPoint SelectionPoint2 = null;
            vdArc Fxl;
            double PreRadius = 0.0;
            // The radius comes from the user, defaulting to Document.FilletRadius, or from a
            // double argument. Either way it is written back to Document.FilletRadius. Any other
            // argument type aborts with an error.
            if (IsObjectUser(Radius))
            {
                double ModelRadius = Document.FilletRadius;
                this.Prompt(GlobalizedDictionary.Dictionary["Radius:"] + "(" + ModelRadius + ")");
                // Registers the current model radius as the accepted default value before asking
                // for a distance.
                this.Document.ActionUtility.SetAcceptedStringValues(new string[0], ModelRadius);
                object Resultrqad = Document.ActionUtility.getUserDist(null);
                this.Prompt(null);
                // A null distance result, such as a cancelled prompt, goes to CleanUp and raises
                // the error event.
                if (Resultrqad == null)
                    goto CleanUp;
                PreRadius = (double)Resultrqad;
                this.Document.FilletRadius = PreRadius;
            }
            else if (Radius is double)
            {
                PreRadius = (double)Radius;
                this.Document.FilletRadius = PreRadius;
            }
            else
                goto CleanUp;

            if (IsObjectUser(EntityObject1))
            {
                this.Prompt("Select First Entity:");
                StatusCode RetDoubleLines = Document.ActionUtility.getUserEntityIgnoreLockLayers(out Figure, out SelectionPoint1);
                this.Prompt(null);
                if (RetDoubleLines != StatusCode.Success || !(Figure is vdCurve))
                    goto CleanUp;
                Curve1 = (vdCurve)Figure;
                SelectionPoint1 = Curve1.getUserPointNearest(Document, SelectionPoint1);
            }
            else
            {
                if (!(EntityObject1 is object[]))
                    goto CleanUp;
                object[] aa = (object[])EntityObject1;
                // The scripted entity argument must be a two-element {vdCurve, gPoint} array. A
                // wrong length or a non-curve first item aborts.
                if (aa.GetUpperBound(0) != 1 || !(aa[0] is vdFigure && aa[0] is vdCurve))
                    goto CleanUp;

                Curve1 = (vdCurve)aa[0];
                SelectionPoint1 = aa[1] as gPoint;
            }

            if (IsObjectUser(EntityObject2))
            {
                this.Prompt("Select Second Entity:");
                // The second pick receives the radius, the first curve and the first pick point
                // converted to world space, giving ActionFillet the context of the first
                // selection.
                StatusCode RetDoubleLines = ActionFillet.getUserEntityOneClick(false, PreRadius, Document.User2WorldMatrix.Transform(SelectionPoint1), Curve1, Document.ActiveLayOut, out Figure2,
                    out SelectionPoint2, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.DisableAll);
                this.Prompt(null);
                if (RetDoubleLines != StatusCode.Success || !(Figure2 is vdCurve))
                    goto CleanUp;
                Curve2 = (vdCurve)Figure2;
                SelectionPoint2 = Curve2.getUserPointNearest(Document, SelectionPoint2);
            }
            else
            {
                if (!(EntityObject2 is object[]))
                    goto CleanUp;
                object[] aa = (object[])EntityObject2;
                if (aa.GetUpperBound(0) != 1 || !(aa[0] is vdFigure && aa[0] is vdCurve))
                    goto CleanUp;

                Curve2 = (vdCurve)aa[0];
                SelectionPoint2 = aa[1] as gPoint;
            }

            // Both curves must implement IvdFillet and both points must be present. Otherwise
            // control jumps to DeleteSelf, which with LDone still false falls through to CleanUp
            // and the error event.
            if (!(Curve1 is IvdFillet) || !(Curve2 is IvdFillet) || SelectionPoint1 == null || SelectionPoint2 == null)
                goto DeleteSelf;

            SelectionPoint1 = Document.User2WorldMatrix.Transform(SelectionPoint1);
            SelectionPoint2 = Document.User2WorldMatrix.Transform(SelectionPoint2);

            // Special case of two picks on the same polyline: the fillet is applied at the vertex
            // shared by the two picked segments instead of between two entities.
            if (Curve1 == Curve2 && Curve1 is vdPolyline)
            {
                // The global point and linear tolerances are tightened to 0.0001 for segment
                // matching and restored right after this block, whether or not the fillet
                // succeeded.
                double TempEqPoint = Globals.DefaultPointEquality;
                double TempEqLinear = Globals.DefaultLinearEquality;
                Globals.DefaultPointEquality = 0.0001;
                Globals.DefaultLinearEquality = 0.0001;

                vdPolyline poly = Curve1 as vdPolyline;
                int polsel1 = poly.SegmentIndexFromPoint(SelectionPoint1, 0.0001);
                if (polsel1 >= 0)
                {
                    int polsel2 = poly.SegmentIndexFromPoint(SelectionPoint2, 0.0001);
                    if (polsel2 >= 0)
                    {
                        int pp = -1;
                        bool closed = poly.Flag == VdConstPlineFlag.PlFlagCLOSE || poly.VertexList.IsClosed();
                        int PolyLen = poly.GetNumOfSubEntities(true);
                        if (closed)
                        {
                            // On a closed polyline the first and last segments meet at vertex 0.
                            // For example, with PolyLen 5, picks on segments 4 and 0 give pp = 0.
                            if ((polsel1 == PolyLen - 1 && polsel2 == 0) || (polsel1 == 0 && polsel2 == PolyLen - 1))
                            {
                                pp = 0;
                            }
                        }
                        // For neighbouring segments the shared vertex has the larger index. For
                        // example, segments 2 and 3 give pp = 3. Segments that are not adjacent
                        // leave pp at -1 and no fillet is made.
                        if (pp < 0 && Math.Abs(polsel2 - polsel1) == 1)
                            pp = Math.Max(polsel1, polsel2);

                        if (pp >= 0)
                        {
                            poly.Invalidate();
                            if (poly.FilletRadiusAtIndex(PreRadius, pp))
                            {
                                poly.Invalidate();
                                LDone = true;
                            }
                        }
                    }
                }

                Globals.DefaultPointEquality = TempEqPoint;
                Globals.DefaultLinearEquality = TempEqLinear;
                // If the same-polyline fillet failed, execution continues into the general
                // two-entity paths below.
                if (LDone)
                    goto DeleteSelf;
            }

            // Wrp1 and Wrp2 hold the world-space pick points used by both remaining fillet paths.
            gPoint Wrp1 = SelectionPoint1;
            gPoint Wrp2 = SelectionPoint2;
            IvdFillet FL1 = Curve1 as IvdFillet;
            // When either curve is a polyline, the result is built as a new polyline. Curve1 is
            // converted to polyline form, or an empty polyline with Curve1's properties is used,
            // and that polyline performs the fillet against Curve2.
            if (Curve1 is vdPolyline || Curve2 is vdPolyline)
            {
                double TempEqPoint = Globals.DefaultPointEquality;
                double TempEqLinear = Globals.DefaultLinearEquality;
                Globals.DefaultPointEquality = 0.0001;
                Globals.DefaultLinearEquality = 0.0001;
                vdPolyline poly;
                if (Curve1 is vdLine)
                {
                    poly = ((vdLine)Curve1).AsPolyline();
                    poly.MatchProperties(Curve1, Document);
                }
                else if (Curve1 is vdArc)
                {
                    poly = ((vdArc)Curve1).AsPolyline();
                    poly.MatchProperties(Curve1, Document);
                }
                else if (Curve1 is vdPolyline)
                {
                    poly = new vdPolyline();
                    poly.MatchProperties(Curve1, Document);
                }
                else
                    goto DeleteSelf;

                // Curve2 is passed by ref, so Fillet may replace the reference. The deletion below
                // acts on whatever Curve2 refers to after the call.
                LDone = poly.Fillet(PreRadius, ref Curve2, Wrp1, Wrp2, out Fxl);
                if (LDone)
                {
                    // The replacement runs inside one undo group: both source curves are marked
                    // Deleted and the new polyline is added to the active layout and drawn.
                    Document.UndoHistory.StoreUndoGroup(true, "FILLET");
                    Curve1.Invalidate();
                    Curve1.Deleted = true;
                    Curve2.Invalidate();
                    Curve2.Deleted = true;
                    Document.ActiveLayOut.Entities.AddItem(poly);
                    Document.ActionDrawFigure(poly);
                    Document.UndoHistory.StoreUndoGroup(false, "FILLET");
                }

                Globals.DefaultPointEquality = TempEqPoint;
                Globals.DefaultLinearEquality = TempEqLinear;
                if (LDone)
                    goto DeleteSelf;
            }
            Curve1.Invalidate();
            Curve2.Invalidate();
            // FL1 was checked as IvdFillet earlier, so this guard only protects against the cast
            // result being null.
            if (FL1 == null)
                goto CleanUp;

            // Here the undo group wraps the Fillet call itself and is closed whether or not the
            // fillet succeeded.
            Document.UndoHistory.StoreUndoGroup(true, "FILLET");
            LDone = FL1.Fillet(PreRadius, ref Curve2, Wrp1, Wrp2, out Fxl);
            if (LDone)
            {
                Curve1.Invalidate();
                Curve2.Invalidate();

                // A produced fillet arc is added to the action layout. Without an arc, for example
                // at zero radius where the curves are only trimmed or extended to meet, the layout
                // extents are grown by both curves' bounding boxes instead.
                if (Fxl != null)
                {
                    Fxl.Invalidate();
                    Document.ActionLayout.Entities.AddItem(Fxl);
                }
                else
                {
                    Document.ActionLayout.Entities.AddBoxToExtents(Curve1.BoundingBox);
                    Document.ActionLayout.Entities.AddBoxToExtents(Curve2.BoundingBox);
                }
            }
            Document.UndoHistory.StoreUndoGroup(false, "FILLET");

        // DeleteSelf is the shared exit. Success raises the end event and returns true; failure
        // falls through into CleanUp.
        DeleteSelf:
            if (LDone)
            {
                if (Document != null)
                    Document.RaiseActionEnd("CmdFillet");
                return true;
            }
        CleanUp:
            if (Document != null)
                Document.RaiseActionError("CmdFillet");
            return false;
        }
        public bool CmdFillet(object EntityObject1, object EntityObject2)
        {
            // A zero radius is passed as a double, so no radius prompt is shown.
            return CmdFilletRadius(EntityObject1, EntityObject2, 0.0);
        }
        public static void StretchEx(vdDocument doc)
        {
            // Four nulls select the polygon-based CmdStretch overload.
            new vdCommandAction(doc).CmdStretch(null, null, null, null);
        }
        public bool CmdStretch(object SelSet, object WindowPoint1, object WindowPoint2, object FromPoint, object ToPoint)
        {
            if (Document != null && Document.RaiseActionStart("CmdStretch"))
                return false;

            if (!CmdSelect(SelSet))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdStretch");
                return false;
            }

            gPoint Point1, Point2, Fp, Tp;
            vdSelection LSel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");

            // SelWindow
            if (IsObjectUser(WindowPoint1))
            {
                Prompt("Window Select 1st Point:");
                Document.ActionUtility.getUserPoint(out Point1);
                Prompt(null);
                if (Point1 == null)
                    goto CleanUp;
            }
            else
                Point1 = (WindowPoint1) as gPoint;
            // The window corner is taken from user space through world space into view space,
            // because the rectangle prompt and the grip test work in view coordinates.
            Point1 = Document.User2WorldMatrix.Transform(Point1);
            Point1 = Document.World2ViewMatrix.Transform(Point1);

            Box win;
            if (IsObjectUser(WindowPoint2))
            {
                Prompt("Window Select 2nd Point:");
                // The rectangle prompt starts at Point1 and returns the window as a view-space
                // box.
                StatusCode RetWin = Document.ActionUtility.getUserRectViewCS(Point1, out win);
                Prompt(null);
                if (RetWin != StatusCode.Success)
                    goto CleanUp;
            }
            else
            {
                Point2 = (WindowPoint2) as gPoint;
                Point2 = Document.User2WorldMatrix.Transform(Point2);
                Point2 = Document.World2ViewMatrix.Transform(Point2);
                win = new Box(Point1, Point2);
            }

            if (IsObjectUser(FromPoint))
            {
                this.Prompt("Stretch From Point:");
                Document.ActionUtility.getUserPoint(out Fp);
                this.Prompt(null);
                if (Fp == null)
                    goto CleanUp;
            }
            else
                Fp = (FromPoint) as gPoint;

            // glist holds one grip-index list per selected figure, in the same order as LSel. The
            // move loop below pairs LSel[k] with glist[k] by position.
            vdArray<Int32Array> glist = new vdArray<Int32Array>();
            Box Csboxwin = new Box(win);
            foreach (vdFigure Fig in LSel)
            {
                // An MText keeps at most one grip. Grip 0 wins if it lies inside the window;
                // otherwise the first grip inside is used. With no grips inside, the list is empty
                // and the text does not move.
                if (Fig is vdMText)
                {
                    var ari = Document.ActiveLayOut.getGripIndexes(Fig, Csboxwin);
                    if (ari.Contains(0))
                        glist.AddItem(new Int32Array(0));
                    else if (ari.Count > 0)
                        glist.AddItem(new Int32Array(ari[0]));
                    else
                        glist.AddItem(new Int32Array());
                }
                else
                    glist.AddItem(Document.ActiveLayOut.getGripIndexes(Fig, Csboxwin));
            }

            if (IsObjectUser(ToPoint))
            {
                Prompt("Stretch To Point:");
                // Interactive target: a grip-moving action is queued and this call blocks until it
                // finishes. A non-Success status goes to the error exit.
                CmdMoveGripPoints cmd = new CmdMoveGripPoints(Fp, Document.ActiveLayOut, LSel, glist);
                Document.ActionAdd(cmd);
                StatusCode Ret = Document.ActionWaitToFinish(cmd, true);
                Prompt(null);
                if (Ret != StatusCode.Success)
                    goto CleanUp;
            }
            else
            {
                Document.UndoHistory.StoreUndoGroup(true, "STRETCH");

                Tp = (ToPoint) as gPoint;
                double DisX = Tp.x - Fp.x;
                double DisY = Tp.y - Fp.y;
                double DisZ = Tp.z - Fp.z;
                for (int k = 0; k < LSel.Count; k++)
                {
                    vdFigure Fig = LSel[k];
                    Int32Array Ar = glist[k];
                    Fig.Invalidate();
                    // Scripted target: the chosen grips of each figure are moved by the from-to
                    // offset, with User2WorldMatrix passed along with both points. Each figure is
                    // invalidated before and after the move so the old and new shapes redraw.
                    CmdMoveGripPoints.MoveGripPointsAt(Fig, Ar, Fp, Tp, Document.User2WorldMatrix);
                    Fig.Invalidate();
                }
                // Extents grow to cover the stretched selection before the undo group is closed.
                Document.ActionLayout.Entities.AddBoxToExtents(LSel.GetBoundingBox());
                Document.UndoHistory.StoreUndoGroup(false, "STRETCH");
            }

            if (Document != null)
                Document.RaiseActionEnd("CmdStretch");
            return true;
        CleanUp:
            if (Document != null)
                Document.RaiseActionError("CmdStretch");
            return false;
        }

        public bool CmdStretch(object SelSet, object Polygons, object FromPoint, object ToPoint)
        {
            if (Document != null && Document.RaiseActionStart("CmdStretch"))
                return false;

            gPoint Fp, Tp;
            bool Retbol = false;
            vdSelection Sel;
            // This overload selects with one or more polygons instead of a window. Prompts go
            // through Document.CommandAction rather than this instance.
            this.Document.CommandAction.Prompt("Select Entities:");

            Sel = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            // The named selection set is emptied first, so a new selection does not mix with an
            // earlier one.
            Sel.RemoveAll();

            vdArray<gPoints> gpoints = new vdArray<gPoints>();

            // If either the selection or the polygons must come from the user, both come from one
            // interactive selection. That call fills gpoints with the polygons used and returns
            // the selection.
            if (IsObjectUser(SelSet) || IsObjectUser(Polygons))
                Sel = Document.ActionUtility.getUserSelection(Sel, ref gpoints);
            else
            {
                Sel = SelSet as vdSelection;
                gpoints = Polygons as vdArray<gPoints>;
            }

            this.Document.CommandAction.Prompt(null);

            // A null or empty selection, including a scripted SelSet that is not a vdSelection,
            // ends the command with an error.
            if (Sel == null || Sel.Count == 0)
                Retbol = false;
            else
                Retbol = true;

            if (!Retbol)
            {
                if (Document != null)
                    Document.RaiseActionError("CmdStretch");
                return false;
            }

            vdArray<Int32Array> dxfarray = new vdArray<Int32Array>();
            int Count = 0;
            foreach (vdFigure Fig in Sel)
            {
                Int32Array dxfcodes = new Int32Array();
                // Grip indexes inside every polygon are gathered into one list, so a grip covered
                // by two polygons appears twice.
                foreach (gPoints PointArray in gpoints)
                {
                    dxfcodes.AddRange(Document.ActiveLayOut.getGripIndexes(Fig, PointArray));
                }
                // After sorting, neighbouring duplicates are removed in place, and j only advances
                // when no item was removed. For example, [3,1,3,2] sorts to [1,2,3,3] and ends as
                // [1,2,3].
                dxfcodes.shortAscending();
                for (int j = 0; j < dxfcodes.Count - 1; )
                {
                    if (dxfcodes[j] == dxfcodes[j + 1])
                        dxfcodes.RemoveAt(j + 1);
                    else
                        j++;
                }
                // Count totals the distinct grips before the MText reduction below. It only serves
                // to detect whether any polygon covered any grip.
                Count = Count + dxfcodes.Count;
                if (Fig is vdMText)
                {
                    if (dxfcodes.Contains(0))
                        dxfarray.AddItem(new Int32Array(0));
                    else if (dxfcodes.Count > 0)
                        dxfarray.AddItem(new Int32Array(dxfcodes[0]));
                    else
                        dxfarray.AddItem(new Int32Array());
                }
                else
                    dxfarray.AddItem(dxfcodes);
            }
            // When no polygon covers any grip, the whole selection is moved with CmdMove inside a
            // STRETCH undo group, and the method returns true directly.
            if (Count == 0)
            {
                Document.UndoHistory.StoreUndoGroup(true, "STRETCH");
                Document.CommandAction.CmdMove(Sel, null, null);
                Document.UndoHistory.StoreUndoGroup(false, "STRETCH");
                return true;
            }

            if (IsObjectUser(FromPoint))
            {
                this.Document.CommandAction.Prompt("Stretch From Point:");
                Document.ActionUtility.getUserPoint(out Fp);
                this.Document.CommandAction.Prompt(null);
                if (Fp == null)
                    goto CleanUp;
            }
            else
                Fp = (FromPoint) as gPoint;


            if (IsObjectUser(ToPoint))
            {
                this.Document.CommandAction.Prompt("Stretch To Point:");
                // Same two target paths as the window overload, using dxfarray, which is aligned
                // by index with Sel.
                CmdMoveGripPoints cmd = new CmdMoveGripPoints(Fp, Document.ActiveLayOut, Sel, dxfarray);
                Document.ActionAdd(cmd);
                StatusCode Ret = Document.ActionWaitToFinish(cmd, true);
                this.Document.CommandAction.Prompt(null);
                if (Ret != StatusCode.Success)
                    goto CleanUp;
            }
            else
            {
                Document.UndoHistory.StoreUndoGroup(true, "STRETCH");
                Tp = (ToPoint) as gPoint;
                double DisX = Tp.x - Fp.x;
                double DisY = Tp.y - Fp.y;
                double DisZ = Tp.z - Fp.z;
                for (int k = 0; k < Sel.Count; k++)
                {
                    vdFigure Fig = Sel[k];
                    Int32Array Ar = dxfarray[k];
                    Fig.Invalidate();
                    CmdMoveGripPoints.MoveGripPointsAt(Fig, Ar, Fp, Tp, Document.User2WorldMatrix);
                    Fig.Invalidate();
                }
                Document.ActionLayout.Entities.AddBoxToExtents(Sel.GetBoundingBox());
                Document.UndoHistory.StoreUndoGroup(false, "STRETCH");
            }

            if (Document != null)
                Document.RaiseActionEnd("CmdStretch");
            return true;
        CleanUp:
            if (Document != null)
                Document.RaiseActionError("CmdStretch");
            return false;
        }
        public static void EditAttribEx(vdDocument doc)
        {
            new vdCommandAction(doc).EditAttrib(null);
        }
        public void EditAttrib(object EntityObject)
        {
            if (Document != null && Document.RaiseActionStart("EditAttrib"))
                return;
            gPoint SelectionPoint = null;
            vdFigure FigSel = null;
            vdInsert InsertEntity = null;
            // The dialog helper is created up front and is only used once an insert has been
            // obtained.
            VdrawDialogs Dialogs = new VdrawDialogs(Document, Document.ActiveActionControl);

            if (IsObjectUser(EntityObject))
            {
                this.Prompt("Select vdInsert Entity:");
                StatusCode RetBool = Document.ActionUtility.getUserEntityIgnoreLockLayers(out FigSel, out SelectionPoint);
                this.Prompt(null);
                if (RetBool != StatusCode.Success)
                    goto CleanUp;
                // Any picked entity that is not a vdInsert aborts with the error event.
                vdInsert Insert = FigSel as vdInsert;
                if (Insert == null)
                    goto CleanUp;
                InsertEntity = Insert;
            }
            else
            {
                InsertEntity = EntityObject as vdInsert;
                if (InsertEntity == null)
                    goto CleanUp;
            }

            // The end event fires only when the attribute dialog reports true. A false result
            // falls into CleanUp and raises the error event.
            if (Dialogs.EditAttrib(InsertEntity))
            {
                if (Document != null)
                    Document.RaiseActionEnd("EditAttrib");
                return;
            }

        CleanUp:
            if (Document != null)
                Document.RaiseActionError("EditAttrib");
        }
        public static void PrintEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdPrintDialog(null, null);
        }
        public bool CmdPrintDialog(object WindowPoints, object Scale)
        {
            if (Document != null && Document.RaiseActionStart("CmdPrintDialog"))
                return false;

            VdrawDialogs Dialogs = new VdrawDialogs(Document, Document.ActiveActionControl);
            bool Extends = false;
            bool ScaleToFit = false;
            // A WindowPoints value of "e", compared case-insensitively, only pre-checks the
            // extents option in the print dialog.
            if (WindowPoints is string)
            {
                if (string.Compare((string)WindowPoints, "e", true) == 0)
                    Extends = true;
            }
            else
            {
                // A DoubleArray is read as x1, y1, x2, y2 and sets the printer window directly.
                // For example, {0, 0, 100, 50} gives a box from (0,0) to (100,50).
                DoubleArray DArrayPoints = WindowPoints as DoubleArray;
                if (DArrayPoints != null)
                    Document.ActiveLayOut.Printer.PrintWindow =
                        new Box(new gPoint(DArrayPoints[0], DArrayPoints[1]), new gPoint(DArrayPoints[2], DArrayPoints[3]));
            }

            // A Scale value of "f" pre-checks scale-to-fit. A DoubleArray sets the print scale
            // from its first two values. Any other value leaves the printer scale unchanged.
            if (Scale is string)
            {
                if (string.Compare((string)Scale, "f", true) == 0)
                    ScaleToFit = true;
            }
            else if (Scale is DoubleArray)
                Document.ActiveLayOut.Printer.PrintScale = new PrinterScale(((DoubleArray)Scale)[0], ((DoubleArray)Scale)[1]);


            // The dialog's initial flags start from Default and gain one bit per option selected
            // above.
            vdPrintDlg.vdPrintInitialFlags Flags = vdPrintDlg.vdPrintInitialFlags.Default;

            if (Extends)
                Flags = Flags | vdPrintDlg.vdPrintInitialFlags.EntendsChecked;

            if (ScaleToFit)
                Flags = Flags | vdPrintDlg.vdPrintInitialFlags.ScaleToFitChecked;
            // The end event is raised whatever the dialog returns; the dialog result itself
            // becomes the return value.
            bool Ret = Document.ActiveLayOut.Printer.DialogPreview(Flags);
            if (Document != null)
                Document.RaiseActionEnd("CmdPrintDialog");
            return Ret;
        }

        public static void CmdLayoutSplitDialogEx(vdDocument doc)
        {
            // If the active layout is not a vdLayoutSplit, the 'as' cast yields null and that null
            // is what the dialog receives.
            frmVPortsLayoutSplit.Show(doc, doc.ActiveLayOut as vdLayoutSplit);
        }
        public static void CmdPointDialogEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdPointStyleDlg();
        }
        public static void CmdLayerDialogEx(vdDocument doc)
        {
            new vdCommandAction(doc).LayerControl();
        }






        public bool CmdPointStyleDlg()
        {
            if (Document != null && Document.RaiseActionStart("CmdPointStyleDlg"))
                return false;
            VdrawDialogs Dialogs = new VdrawDialogs(Document, Document.ActiveActionControl);
            // The dialog result is returned, and the end event is raised in either case.
            bool Ret = Dialogs.PointStyleDlg();
            if (Document != null)
                Document.RaiseActionEnd("CmdPointStyleDlg");
            return Ret;
        }

        public void LayerControl()
        {
            if (Document != null && Document.RaiseActionStart("LayerControl"))
                return;
            VdrawDialogs Dialogs = new VdrawDialogs(Document, Document.ActiveActionControl);
            // No result is read from the layer dialog; the end event always follows it.
            Dialogs.LayerControl();
            if (Document != null)
                Document.RaiseActionEnd("LayerControl");
        }
    }

}

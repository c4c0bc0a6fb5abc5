/*
 * Implements interactive editing commands of vdCommandAction: removing faces from a polyface,
 * opening the search-text dialog, pushing or pulling a curve drawn on coplanar polyface faces into
 * a boolean union or subtraction, and trimming curves against boundary entities. Each public
 * command first calls RaiseActionStart, then ends with RaiseActionEnd on success or
 * RaiseActionError on failure. Inputs are either passed in as ready objects or, when IsObjectUser
 * says so, picked by the user through prompts and actions run with ActionWaitToFinish. Model
 * changes sit between StoreUndoGroup(true, ...) and StoreUndoGroup(false, ...) pairs.
 * CmdCurvePushPull shares the mRegion field with two document event handlers, which only act while
 * mRegion holds outlines.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.Dialogs;
using System.Windows.Forms;
using System.Linq;
using Microsoft.VisualBasic;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
    {
        /// <include file='vdCommandAction.xml' path='doc/method[@name="CmdRemovePolyfaceFaces"]/*'/>
        public bool CmdRemovePolyfaceFaces(object Polyface, object Faces, bool ClearUnusedVerticies)
        {
            // A true result from RaiseActionStart ends the command with false before any check
            // runs and before any end or error event is raised; every command in this file starts
            // this way.
            if (this.Document != null)
                if (this.Document.RaiseActionStart("CmdRemovePolyfaceFaces")) return false;

            // Only Hide, Render, Shade, ShadeOn and RenderOn are accepted; in any other mode the
            // message is shown and control falls past the else block into validation_trap, so the
            // error event is raised and false is returned.
            if (Document.ActiveLayOut.RenderMode != vdRender.Mode.Hide && Document.ActiveLayOut.RenderMode != vdRender.Mode.Render && Document.ActiveLayOut.RenderMode != vdRender.Mode.Shade
                                    && Document.ActiveLayOut.RenderMode != vdRender.Mode.ShadeOn && Document.ActiveLayOut.RenderMode != vdRender.Mode.RenderOn)
            {
                Prompt("\r\nThis command works in 3D Render Modes (Hide , Shade , Render) only");
                Prompt(null);
            }
            else
            {
                vdPolyface PF = null;
                gPoint tmppoint = null;

                // A polyface argument that IsObjectUser accepts is picked interactively, a
                // vdPolyface is used as is, and any other value leaves PF null, which falls
                // through to validation_trap.
                if (IsObjectUser(Polyface))//user must pick polyface to select
                {
                    Prompt("Select Polyface to Edit:");
                    vdFigure figure;
                    StatusCode code = Document.ActionUtility.getUserEntity(out figure, out tmppoint);
                    Prompt(null);
                    // A cancelled pick, or a picked entity that is not a vdPolyface, ends the
                    // command through the error path.
                    if (code != StatusCode.Success)
                        goto validation_trap;
                    PF = figure as vdPolyface;
                    if (PF == null)
                        goto validation_trap;
                }
                else if (Polyface is vdPolyface)
                    PF = Polyface as vdPolyface;
                if (PF != null)
                {
                    Int32Array Inds = null;
                    // Faces follows the same pattern: interactive face selection, or an Int32Array
                    // of face numbers; any other value leaves Inds null and the command fails.
                    if (IsObjectUser(Faces))
                    {
                        // Selection preview is stored and switched off only while the face-select
                        // action runs, and it is put back as soon as that action has finished.
                        vdRenderGlobalProperties.SelectionPreviewFlags selPreview = this.Document.GlobalRenderProperties.SelectionPreview;
                        this.Document.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;

                        Prompt("Select Faces:");
                        BaseAction action = new ActionPolyfaceFaceSelect(this.Document.ActiveLayOut, PF);
                        this.Document.ActiveLayOut.ActionAdd(action);
                        this.Document.ActionWaitToFinish(action, true);
                        Prompt(null);
                        // Inds is null whenever the action's Value is not an Int32Array, which
                        // sends the command to the error path.
                        Inds = action.Value as Int32Array;

                        this.Document.GlobalRenderProperties.SelectionPreview = selPreview;
                    }
                    else if (Faces is Int32Array)
                        Inds = Faces as Int32Array;
                    if (Inds != null)
                    {
                        Int32Array arr = new Int32Array();

                        // FaceList holds five integers per face, so the face number is i / 5; for
                        // example i = 15 is face 3. Every face whose number is not in Inds is
                        // copied with all five entries, so an empty Inds, or numbers beyond the
                        // last face, leave the list unchanged, and duplicate numbers remove a face
                        // only once.
                        for (int i = 0; i < PF.FaceList.Count; i += 5)
                        {
                            int face = (i / 5);
                            if (!Inds.Contains(face))
                            {

                                arr.Add(PF.FaceList[i]);
                                arr.Add(PF.FaceList[i + 1]);
                                arr.Add(PF.FaceList[i + 2]);
                                arr.Add(PF.FaceList[i + 3]);
                                arr.Add(PF.FaceList[i + 4]);
                            }
                        }

                        // The undo group opens before FaceList is replaced and closes after the
                        // optional ClearUnusedVerticies, so the face removal and the vertex
                        // cleanup form one undo step.
                        this.Document.UndoHistory.StoreUndoGroup(true, "REMOVEPOLYFACEFACES");
                        PF.FaceList = arr;
                        if (ClearUnusedVerticies)
                            PF.ClearUnusedVerticies();

                        this.Document.UndoHistory.StoreUndoGroup(false, "REMOVEPOLYFACEFACES");
                        PF.Update();
                        PF.Invalidate();

                        if (this.Document != null)
                            this.Document.RaiseActionEnd("CmdRemovePolyfaceFaces");
                        return true;
                    }
                }
            }

        // validation_trap is reached both by goto and by falling out of every branch that did not
        // return, so a single error event and a false result cover all failures.
        validation_trap:
            if (this.Document != null)
                this.Document.RaiseActionError("CmdRemovePolyfaceFaces");
            return false;
        }

        /// <summary>
        /// Opens the Search Text dialog and replaces the text that is found with the specified one.
        /// </summary>
        /// <param name="doc">The current document contains the texts to update.</param>
        /// <remarks>This method uses the actionutility property of the opened document.</remarks>
        public static void SearchTextEx(MiviTro.Professional.vdObjects.vdDocument doc)
        {
            // Static entry point that wraps the document in a new vdCommandAction and runs
            // CmdSearchText on it, discarding the result.
            new vdCommandAction(doc).CmdSearchText();
        }
        /// <include file='vdCommandAction.xml' path='doc/method[@name="CmdSearchText"]/*'/>
        public bool CmdSearchText()
        {
            if (this.Document != null)
                if (this.Document.RaiseActionStart("CmdSearchText")) return false;
            // Success depends only on the dialog returning OK; any other dialog result raises the
            // error event and returns false, while the search and replace work is done by
            // frmSearchText itself.
            if (frmSearchText.Show(Document) == System.Windows.Forms.DialogResult.OK)
            {

                if (this.Document != null)
                    this.Document.RaiseActionEnd("CmdSearchText");

                return true;
            }


            if (this.Document != null)
                this.Document.RaiseActionError("CmdSearchText");
            return false;
        }


        /// <summary>
        /// Picks a polyface and some of its faces, finds every face that lies in the plane of the
        /// first selected face, and splits those faces into triangles in a local gTriangles list.
        /// </summary>
        internal bool test()
        {
            vdPolyface PF = null;
            gPoint tmppoint = null;

            Prompt("Select Polyface:");
            vdFigure figure;
            StatusCode code = Document.ActionUtility.getUserEntity(out figure, out tmppoint);
            Prompt(null);
            if (code == StatusCode.Success)

            {
                PF = figure as vdPolyface;

                if (PF != null)
                {
                    vdRenderGlobalProperties.SelectionPreviewFlags selPreview = this.Document.GlobalRenderProperties.SelectionPreview;
                    this.Document.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;

                    Prompt("Select Faces:");
                    // The third argument is true here, while CmdCurvePushPull passes false and
                    // CmdRemovePolyfaceFaces uses the two-argument constructor.
                    BaseAction action = new ActionPolyfaceFaceSelect(this.Document.ActiveLayOut, PF, true);
                    this.Document.ActiveLayOut.ActionAdd(action);
                    this.Document.ActionWaitToFinish(action, true);
                    Prompt(null);
                    Int32Array Inds = new Int32Array();
                    Inds = action.Value as Int32Array;
                    // An empty or missing face list skips the whole computation and ends with the
                    // error event.
                    if (Inds != null && Inds.Count != 0)
                    {
                        this.Document.GlobalRenderProperties.SelectionPreview = selPreview;
                        //extrude normal

                        gPoints Points = PF.getSegmentPoints(Inds[0], false);
                        Vector normal = null;
                        // The normal of the first selected face, taken from its first three
                        // segment points, together with Points[0] defines the reference plane for
                        // the scan below.
                        Vector.CalculateNormal3P(Points[0], Points[1], Points[2], out normal);

                        gPoint pt1, pt2, pt3;
                        double dA1, dA2, dA3;

                        Int32Array indList = new Int32Array();
                        int index = 0;
                        // Each face's first four entries are read as 1-based vertex indices with
                        // the sign dropped, so an entry of -3 reads VertexList[2]. A face counts
                        // as coplanar only when all four vertices lie within AreEqualLength of the
                        // plane. index counts faces in step with i: i = 0 gives 0, i = 5 gives 1.
                        for (int i = 0; i < PF.FaceList.Count; i += 5)
                        {
                            gPoint Vrt1 = PF.VertexList[Math.Abs(PF.FaceList[i]) - 1];

                            pt1 = PF.VertexList[Math.Abs(PF.FaceList[i + 1]) - 1];
                            pt2 = PF.VertexList[Math.Abs(PF.FaceList[i + 2]) - 1];
                            pt3 = PF.VertexList[Math.Abs(PF.FaceList[i + 3]) - 1];


                            double dA0 = Globals.DistancePointToPlane(Vrt1, normal, Points[0]);

                            dA1 = Globals.DistancePointToPlane(pt1, normal, Points[0]);
                            dA2 = Globals.DistancePointToPlane(pt2, normal, Points[0]);
                            dA3 = Globals.DistancePointToPlane(pt3, normal, Points[0]);

                            if (Globals.AreEqualLength(dA0, 0) && Globals.AreEqualLength(dA1, 0) && Globals.AreEqualLength(dA2, 0) && Globals.AreEqualLength(dA3, 0))
                            {
                                indList.Add(index);
                            }
                            index++;
                        }

                        gTriangles tris = new gTriangles();
                        // A three-point face gives one triangle and a four-point face gives two
                        // triangles that share the diagonal from point 0 to point 2; faces with
                        // any other point count add nothing.
                        foreach (int ind in indList)
                        {
                            gPoints Pts = PF.getSegmentPoints(ind, false);
                            if (Pts.Count == 3)
                            {
                                tris.AddItem(new gTriangle(Pts[0], Pts[1], Pts[2]));
                                continue;
                            }
                            if (Pts.Count == 4)
                            {
                                tris.AddItem(new gTriangle(Pts[0], Pts[1], Pts[2]));
                                tris.AddItem(new gTriangle(Pts[0], Pts[2], Pts[3]));
                                continue;
                            }
                        }

                        if (this.Document != null)
                            this.Document.RaiseActionEnd("CmdCurvePushPull");

                        return true;
                    }
                }
            }
            if (this.Document != null)
                this.Document.RaiseActionError("CmdCurvePushPull");
            return false;
        }


        public static void CmdCurvePushPullEx(MiviTro.Professional.vdObjects.vdDocument doc)
        {
            // Static entry point that runs CmdCurvePushPull with null for both the polyface and
            // the faces, leaving IsObjectUser to decide whether they are picked interactively.
            new vdCommandAction(doc).CmdCurvePushPull(null, null);
        }

        public bool CmdCurvePushPull(object Polyface, object Faces)
        {
            if (this.Document != null)
                if (this.Document.RaiseActionStart("CmdCurvePushPull")) return false;

            // Tracks whether the UCS was switched to the selected face, so that both the success
            // exit and validation_trap know to restore it with UCS("PREV").
            bool isdUseChanged = false;

            if (Document.ActiveLayOut.RenderMode != vdRender.Mode.Hide && Document.ActiveLayOut.RenderMode != vdRender.Mode.Render && Document.ActiveLayOut.RenderMode != vdRender.Mode.Shade
                        && Document.ActiveLayOut.RenderMode != vdRender.Mode.ShadeOn && Document.ActiveLayOut.RenderMode != vdRender.Mode.RenderOn)
            {
                Prompt("\r\nThis command works in 3D Render Modes (Hide , Shade , Render) only");
                Prompt(null);
            }
            else
            {
                vdPolyface PF = null;
                gPoint tmppoint = null;

                if (IsObjectUser(Polyface))//user must pick polyface to select
                {
                    Prompt("Select Polyface to fit a curve:");
                    vdFigure figure;
                    StatusCode code = Document.ActionUtility.getUserEntity(out figure, out tmppoint);
                    Prompt(null);
                    if (code != StatusCode.Success)
                        goto validation_trap;
                    PF = figure as vdPolyface;
                    if (PF == null)
                        goto validation_trap;

                }
                else if ((PF = Polyface as vdPolyface) == null) goto validation_trap;


                // The preview setting is read here and written back right after the interactive
                // face selection, which is the only place it is turned off.
                vdRenderGlobalProperties.SelectionPreviewFlags selPreview = this.Document.GlobalRenderProperties.SelectionPreview;

                Int32Array indexOfPolyFace = null;
                if (IsObjectUser(Faces))
                {
                    this.Document.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;

                    Prompt("Select Faces:");
                    BaseAction action = new ActionPolyfaceFaceSelect(this.Document.ActiveLayOut, PF, false);
                    this.Document.ActiveLayOut.ActionAdd(action);
                    this.Document.ActionWaitToFinish(action, true);
                    Prompt(null);
                    indexOfPolyFace = action.Value as Int32Array;

                    this.Document.GlobalRenderProperties.SelectionPreview = selPreview;
                }
                else
                {
                    // Passed faces may be an Int32Array, used directly, or a vdArray<int>, copied
                    // item by item into a new Int32Array; any other type ends the command.
                    indexOfPolyFace = Faces as Int32Array;
                    if (indexOfPolyFace == null)
                    {
                        vdArray<int> list = Faces as vdArray<int>;
                        if (list == null) goto validation_trap;
                        indexOfPolyFace = new Int32Array();
                        foreach (int i in list) indexOfPolyFace.AddItem(i);
                    }
                }
                // A null or empty face list skips this block and falls into validation_trap.
                if (indexOfPolyFace != null && indexOfPolyFace.Count != 0)
                {
                    //extrude normal
                    int faceIndex = indexOfPolyFace[0];
                    // The first selected face sets the working plane: three points become a 3DFace
                    // that repeats the first point as its fourth vertex, four points are used
                    // directly, and any other count fails.
                    gPoints points = PF.getSegmentPoints(faceIndex, false);
                    vd3DFace dface = null;
                    if (points.Count == 3)
                        dface = new vd3DFace(this.Document, points[0], points[1], points[2], points[0]);
                    else if (points.Count == 4)
                        dface = new vd3DFace(this.Document, points[0], points[1], points[2], points[3]);
                    else goto validation_trap;
                    // The flag is set just before the UCS changes, so every failure from here on
                    // restores the previous UCS.
                    isdUseChanged = true;
                    this.UCS("OBJECT", dface, null);
                    Vector normal = new Vector();
                    // If no normal can be computed from the first three vertices of the face, the
                    // command fails.
                    if (!Vector.CalculateNormal3P(dface.VertexList[0], dface.VertexList[1], dface.VertexList[2], out normal)) goto validation_trap;

                    bool _continueForBoudaryCheck = true;

                    vdArray<MiviTro.Render.Region> userRegions = new vdArray<MiviTro.Render.Region>();
                    // For each selected face, its distinct points are cloned into actualFace and
                    // each new point is tested against the plane through the first vertex of the
                    // reference face. One off-plane point clears the flag and stops reading that
                    // face, but the loop still goes on building regions; the flag is checked once
                    // all faces are done.
                    foreach (int i in indexOfPolyFace)
                    {
                        gPoints actualFace = new gPoints();
                        foreach (gPoint pt in PF.getSegmentPoints(i, false))
                        {
                            int ind = actualFace.FindItem(pt, Globals.DefaultPointEquality);
                            if (ind == -1)
                            {
                                actualFace.Add(pt.Clone() as gPoint);
                                if (!Globals.AreEqualLength(Globals.DistancePointToPlane(dface.VertexList[0], normal, pt), 0))
                                {
                                    _continueForBoudaryCheck = false;
                                    break;
                                }
                            }
                        }
                        actualFace.RemoveEqualPoints();
                        actualFace.makeClosed();
                        // Each region is built from the deduplicated, closed outline of one
                        // selected face.
                        userRegions.AddItem(new MiviTro.Render.Region(actualFace.Clone() as gPoints));

                    }



                    // If any selected face leaves the plane, the message is shown and the command
                    // fails before any undo group is opened.
                    if (!_continueForBoudaryCheck)
                    {
                        this.Prompt("\r\nAll Faces must belong to the same plane!");
                        this.Prompt(null);
                        goto validation_trap;
                    }
                    // mRegion receives copies of the outlines before they are transformed; both
                    // event handlers read this field, so it is filled before they are attached and
                    // emptied after they are removed.
                    mRegion = new vdArray<gPoints>();
                    foreach (MiviTro.Render.Region reg in userRegions)
                        mRegion.AddItem(reg.Points.Clone() as gPoints);
                    // While these handlers are attached, the face outlines are drawn during
                    // actions and every action point is flattened, for as long as the user draws
                    // the curve.
                    this.Document.OnActionDraw += new vdDocument.ActionDrawEventHandler(Document_OnActionDraw);
                    this.Document.FilterActionPoint += new vdDocument.FilterActionPointEventHandler(Document_FilterActionPoint);

                    // The matrix moves the first vertex of the reference face to the origin and
                    // then applies ECS2WCS with the face normal. The regions are transformed in
                    // place, and the curve's sample points later go through the same matrix, so
                    // CheckPoint compares both in one frame.
                    Matrix matrix = new Matrix();
                    matrix.TranslateMatrix(dface.VertexList[0] * -1);
                    matrix.ApplyECS2WCS(normal);
                    foreach (object reg in userRegions)
                        (reg as MiviTro.Render.Region).TransformBy(matrix);


                    // This undo group stays open through curve drawing, thickness, meshing and the
                    // boolean step, so the whole push or pull is undone as one step.
                    this.Document.UndoHistory.StoreUndoGroup(true, "CmdCurvePushPull");

                    bool _continue = true;
                    bool _checkValid = true;
                    vdCurve tmpCrv = null;
                    // The loop repeats only through continue after a rejected curve; every other
                    // path breaks out of it.
                    while (_continue)
                    {
                        this.Prompt("What Curve You Want To Draw[(C)ircle ,(E)llipse ,(P)olyline ,(R)ect:");
                        // Each accepted value lists the full name and its short forms, and
                        // Polyline is the default answer.
                        Document.ActionUtility.SetAcceptedStringValues(new string[] { "Circle;C;c", "Ellipse;E;e", "Polyline;P;p", "Rect;R;r" }, "Polyline");
                        string result = Document.ActionUtility.getUserString();
                        Prompt(null);
                        // A null or empty answer ends the loop; tmpCrv is then either still null
                        // or holds an already rejected curve with _checkValid false, so nothing is
                        // extruded.
                        if (result == null || result == "")
                        {
                            _continue = false;
                            break;
                        }

                        bool isCmdSucceeded = false;
                        // The answer is matched against the full names; any other string leaves
                        // isCmdSucceeded false and ends the loop.
                        switch (result)
                        {
                            case "Circle":
                                isCmdSucceeded = this.CmdCircle(null, null);
                                break;
                            case "Ellipse":
                                isCmdSucceeded = this.CmdEllipse(null, null, null);
                                break;
                            case "Polyline":
                                isCmdSucceeded = this.CmdPolyLine(null);
                                break;
                            case "Rect":
                                isCmdSucceeded = this.CmdRect(null, null);
                                break;

                        }
                        if (!isCmdSucceeded)
                        {
                            _continue = false;
                            break;
                        }

                        if (_continue)
                        {
                            // The new curve is taken as the last entity of the active layout; if
                            // that entity is not a vdCurve, the loop ends.
                            tmpCrv = Document.ActiveLayOut.Entities.Last as vdCurve;
                            if (tmpCrv == null)
                            {
                                _continue = false;
                                break;
                            }
                            gPoints tmpPts = new gPoints();
                            // Sample points are first moved out of the curve's ECS with its
                            // ECSMatrix and then into the face frame. Checking stops at the first
                            // point that lies in no region.
                            tmpPts.AddRange(tmpCrv.GetSamplePoints(0, 0));
                            tmpCrv.ECSMatrix.Transform(tmpPts);
                            matrix.Transform(tmpPts);
                            foreach (gPoint pt in tmpPts)
                            {
                                _checkValid = CheckPoint(userRegions, pt);
                                if (!_checkValid)
                                    break;
                            }
                            // A curve with any point outside every face is marked deleted and
                            // redrawn, and the user is asked for another curve within the same
                            // regions and matrix.
                            if (!_checkValid)
                            {
                                this.Prompt("\r\nError:Curve must be inside the face , Add another curve!");
                                this.Prompt(null);
                                tmpCrv.Invalidate();
                                tmpCrv.Deleted = true;
                                tmpCrv.Update();
                                tmpCrv.Invalidate();
                                continue;
                            }
                            _continue = false;
                        }

                        break;
                    }
                    // Removing newly created delegates works because .NET delegates with the same
                    // target and method compare equal, so the earlier subscriptions are the ones
                    // removed.
                    this.Document.OnActionDraw -= new vdDocument.ActionDrawEventHandler(Document_OnActionDraw);
                    this.Document.FilterActionPoint -= new vdDocument.FilterActionPointEventHandler(Document_FilterActionPoint);

                    // Emptying and nulling mRegion makes both handlers return early from now on.
                    mRegion.RemoveAll();
                    mRegion = null;

                    // retvalue stays true when no curve is extruded; for example, answering the
                    // curve prompt with nothing still raises the end event and returns true.
                    bool retvalue = true;
                    if (tmpCrv != null && !_continue && _checkValid)
                    {
                        // Extrusion follows only when CmdThickness succeeds on the accepted curve
                        // and leaves a non-zero Thickness; otherwise the else branch deletes the
                        // curve.
                        bool thkVal = this.CmdThickness(tmpCrv, null, false);
                        if (thkVal && tmpCrv.Thickness != 0)
                        {
                            // The extruded copy is made 0.001 longer than the curve's thickness,
                            // in the same direction. Thickness / |Thickness| gives the sign: for
                            // example, a thickness of -5 becomes -5.001. A zero thickness does
                            // not reach this point.
                            double deltaThickness = 0.001;
                            vdCurve pl = tmpCrv.Clone(Document) as vdCurve;
                            pl.Thickness = tmpCrv.Thickness + deltaThickness * (Math.Abs(tmpCrv.Thickness) / tmpCrv.Thickness);
                            // The clone is filled solid with the curve's pen color and meshed with
                            // ToMesh(0); the original curve is deleted only when a mesh comes
                            // back.
                            IvdHatchFigure hatch = pl as IvdHatchFigure;
                            hatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                            hatch.HatchProperties.FillColor = tmpCrv.PenColor;
                            vdPolyface actPolyface = null;
                            actPolyface = pl.ToMesh(0);
                            if (actPolyface != null)
                            {
                                tmpCrv.Deleted = true;
                                tmpCrv.Update();
                                tmpCrv.Invalidate();
                            }
                            // Only a mesh with more than four vertices is combined. vect runs from
                            // vertex 0 to the vertex at Count / 2, for example vertex 12 of 24. A
                            // test point 0.001 of vect away from vertex 0 decides the operation:
                            // inside PF gives subtraction, outside gives union.
                            if (actPolyface != null && actPolyface.VertexList != null && actPolyface.VertexList.Count > 4)
                            {
                                Vector vect = new Vector(actPolyface.VertexList[0], actPolyface.VertexList[actPolyface.VertexList.Count / 2]);
                                gPoint testPoint = actPolyface.VertexList[0] + (vect * deltaThickness);
                                bool pointIn = PF.isPointInside(testPoint);

                                BooleanOperation op = BooleanOperation.Union;
                                if (pointIn)
                                {
                                    op = BooleanOperation.Substraction;
                                }

                                // Every mesh vertex is then shifted by the same 0.001 of vect in
                                // the opposite direction.
                                foreach (gPoint pt in actPolyface.VertexList)
                                {
                                    pt.x -= vect.x * deltaThickness;
                                    pt.y -= vect.y * deltaThickness;
                                    pt.z -= vect.z * deltaThickness;

                                }


                                // The combine result becomes the return value; both source
                                // polyfaces are deleted and the result is not moved.
                                retvalue = CmdCombinePolyfaces(PF, actPolyface, op, DeleteSourceObjs: true, MoveResultObj: false);
                            }
                        }
                        else
                        {
                            // When the thickness step failed or left zero thickness, the drawn
                            // curve is removed instead of extruded.
                            if (tmpCrv != null)
                            {
                                tmpCrv.Invalidate();
                                tmpCrv.Deleted = true;
                                tmpCrv.Update();
                                tmpCrv.Invalidate();
                            }
                        }
                    }


                    this.Document.UndoHistory.StoreUndoGroup(false, "CmdCurvePushPull");

                    if (this.Document != null)
                        this.Document.RaiseActionEnd("CmdCurvePushPull");

                    // The UCS is restored after the end event, on the same exit that returns
                    // retvalue.
                    if (isdUseChanged)
                        this.UCS("PREV", null, null);

                    return retvalue;
                }
            }

        // Every goto that lands here happens before the push-pull undo group opens, so no group is
        // left open on this path.
        validation_trap:
            if (this.Document != null)
                this.Document.RaiseActionError("CmdCurvePushPull");

            if (isdUseChanged)
                this.UCS("PREV", null, null);

            return false;
        }

        /// <summary>
        /// Returns true as soon as any region contains the point; an empty array gives false.
        /// </summary>
        private bool CheckPoint(vdArray<MiviTro.Render.Region> tmpReg, gPoint point)
        {
            bool _pointIn = false;
            foreach (object reg in tmpReg)
            {
                if ((reg as MiviTro.Render.Region).IsPointInside(point))
                {
                    _pointIn = true;
                    break;
                }
            }
            return _pointIn;
        }

        /// <summary>
        /// Draws every stored outline in red over the running action, pushing the pen style before
        /// and popping it after; cancel is never changed.
        /// </summary>
        void Document_OnActionDraw(object sender, object action, bool isHideMode, ref bool cancel)
        {
            if (mRegion == null || mRegion.Count == 0)
                return;
            BaseAction act = action as BaseAction;
            act.Render.PushPenstyle(System.Drawing.Color.Red, true);
            foreach (gPoints pts in mRegion)
                act.Render.DrawPLine(this, pts);
            act.Render.PopPenstyle();

        }
        /// <summary>
        /// Forces the z of each action point to 0 through the ref parameter, but only while mRegion
        /// holds outlines.
        /// </summary>
        void Document_FilterActionPoint(object sender, object action, ref gPoint pt)
        {
            if (mRegion == null || mRegion.Count == 0)
                return;
            pt.z = 0;
        }
        /// <include file='vdCommandAction.xml' path='doc/method[@name="CmdTrim"]/*'/>
        public bool CmdTrim(object BoundEntities, object ObjectToTrim, bool EdgeTrim)
        {
            // Start, end and error events for this command are all raised under the name
            // CmdTrimEx.
            if (this.Document != null)
                if (this.Document.RaiseActionStart("CmdTrimEx")) return false;

            // EdgeTrim is written to the document's EdgeExtendTrim and stays there after the
            // command; the Edge option later toggles the same property.
            if (EdgeTrim != this.Document.EdgeExtendTrim)
                this.Document.EdgeExtendTrim = EdgeTrim;

            vdFigure figure;
            vdCurve cv, outCurve;
            gPoint pt;

            bool retValue = false;
            // CmdSelect chooses the cutting boundaries; if it fails, the command ends before any
            // undo group opens or any highlight is set.
            bool f = CmdSelect(BoundEntities);
            if (!f) { if (Document != null) Document.RaiseActionError("CmdTrimEx"); return false; }
            Document.UndoHistory.StoreUndoGroup(true, "TrimEx");

            // This snapshot marks where the command started, so the Undo option only undoes
            // changes made after it.
            MiviTro.Professional.UndoRedo.PropertyValue latestUndoValue = Document.UndoHistory.LatestUndoHistoryValue;

            // This named selection set serves as the boundary set; trimmed-off pieces are added to
            // it and deleted curves are removed from it as the loop runs.
            vdSelection selection = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            vdArray<vdHandle> lightFigures = new vdArray<vdHandle>();
            // Highlighting is done with undo recording switched off; only figures that were not
            // already highlighted are changed, and their handles are kept so that only those are
            // reset at the end.
            if (selection != null && selection.Count > 0)//highlight the elements
            {
                this.Document.UndoHistory.PushEnable(false);
                foreach (vdFigure ent in selection)
                {
                    if (!ent.HighLight)
                    {
                        ent.Invalidate();
                        ent.HighLight = true;
                        lightFigures.AddItem(ent.Handle);
                    }

                }
                this.Document.UndoHistory.PopEnable();
            }

            if (IsObjectUser(ObjectToTrim))
            {
                // The loop runs until the pick returns an empty string with neither a figure nor a
                // point.
                while (true)
                {
                    if (!Document.EdgeExtendTrim)
                    {
                        this.Prompt("Select vdCurve to Trim or Projection Window, Fence, Undo, eRase, Edge[:OFF]:");
                    }
                    else
                    {
                        this.Prompt("Select vdCurve to Trim or Projection Window, Fence, Undo, eRase, Edge[:ON]:");
                    }
                    this.Document.ActionUtility.SetAcceptedStringValues(new string[] { "Projection;P;p", "Crossing;C;c", "Fence;F;f", "Undo;U;u", "Edge;E;e", "eRase;R;r" }, null);
                    // The call returns the typed option in result, or an empty string together
                    // with the picked figure and/or point.
                    string result = ActionTrim.getUserEntityWithStringValuesOneClick(true, selection, this.Document.ActiveLayOut, out figure, out pt, vdDocument.LockLayerMethodEnum.DisableAll);
                    this.Prompt(null);
                    if (result == "" && figure == null && pt == null)
                    {
                        break;
                    }
                    else if (result == "" && figure != null)
                    {
                        // A picked figure that is not a vdCurve is ignored and the prompt repeats.
                        if (figure is vdCurve)
                        {
                            cv = (vdCurve)figure;

                            // The pick is moved to the nearest point on the curve; a null result
                            // ends the whole loop, not just this pick.
                            pt = cv.getUserPointNearest(Document, pt);
                            if (pt == null) break;

                            pt = Document.User2WorldMatrix.Transform(pt);
                            selection.Invalidate();
                            cv.Invalidate();
                            outCurve = null;
                            // Each single trim gets its own named group inside the outer TrimEx
                            // group.
                            Document.UndoHistory.StoreUndoGroup(true, "TrimEx_Point");
                            f = cv.Trim(selection, pt, out outCurve, this.Document.EdgeExtendTrim);
                            // A piece split off by the trim joins the boundary set for later
                            // picks, and a curve that the trim deleted leaves it.
                            if (f && outCurve != null)
                                selection.AddItem(outCurve, true, vdSelection.AddItemCheck.Nochecking);
                            if (f && cv.Deleted)
                                selection.RemoveItem(cv);
                            this.Document.UndoHistory.StoreUndoGroup(false, "TrimEx_Point");
                            // OR-ing keeps any earlier success, so one successful trim makes the
                            // command report success.
                            retValue = f | retValue;
                        }
                    }
                    else if (result.Trim().ToLower(System.Globalization.CultureInfo.InvariantCulture) == "crossing" || (result == "" && figure == null && pt != null))
                    {

                        this.Prompt("Pick Crossing Window:");
                        gPoint pt0 = new gPoint();

                        // A crossing window starts either from the option or from a click on empty
                        // space; the first corner goes from user to world coordinates, and the
                        // second corner, returned in view coordinates, goes from view to world.
                        pt0 = Document.User2WorldMatrix.Transform(pt);
                        ActionGetRectFromPointCrossingDCS act = new ActionGetRectFromPointCrossingDCS(true);
                        act.ReferencePoint = pt0;

                        this.Document.ActiveLayOut.ActionAdd(act);
                        StatusCode c = this.Document.ActionWaitToFinish(act, true);
                        this.Prompt(null);
                        if (c == StatusCode.Success)
                        {
                            if (act.Value != null && act.Value is gPoint)
                            {
                                gPoint p = act.Value as gPoint;
                                gPoint pt1 = Document.View2WorldMatrix.Transform(p);
                                Box box = new Box();
                                // The box uses pt0, the same world point the window action was
                                // given after the user-to-world transform.
                                box.AddPoint(pt0);
                                box.AddPoint(pt1);

                                // The two world corners give a box whose outline is closed and
                                // used as the cutting path.
                                gPoints gps = box.TogPoints();
                                gps.makeClosed();

                                Document.UndoHistory.StoreUndoGroup(true, "TrimEx_Rect");
                                f = TrimWithPath(selection, gps, Document.EdgeExtendTrim);
                                Document.UndoHistory.StoreUndoGroup(false, "TrimEx_Rect");
                            }
                        }
                        retValue = f | retValue;
                    }
                    else if (result.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "fence")
                    {
                        Prompt("Pick Fence line segments :");
                        // A fence needs at least two points; they are given in view coordinates
                        // and copied before being transformed to world coordinates.
                        gPoints gps = this.Document.ActionUtility.getUserPerigramViewCS(false, true);
                        Prompt(null);
                        if (gps != null && gps.Count > 1)
                        {
                            gPoints tmp = new gPoints();
                            tmp.AddRange(gps);
                            this.Document.View2WorldMatrix.Transform(tmp);

                            Document.UndoHistory.StoreUndoGroup(true, "TrimEx_Fence");
                            f = TrimWithPath(selection, tmp, Document.EdgeExtendTrim);
                            Document.UndoHistory.StoreUndoGroup(false, "TrimEx_Fence");

                            retValue = f | retValue;
                        }

                    }
                    else if (result.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "edge")
                    {
                        this.Document.EdgeExtendTrim = !this.Document.EdgeExtendTrim;

                    }
                    else if (result.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "erase")
                    {
                        this.Prompt("Select entities to delete:");
                        // eRase picks into a fresh selection bound to the document; among the
                        // picked entities only curves are deleted, and the others are left
                        // untouched.
                        vdSelection sel = new vdSelection();
                        sel.SetUnRegisterDocument(this.Document);
                        sel.RemoveAll();
                        vdSelection sset = this.Document.ActionUtility.getUserSelection(sel, false);
                        this.Prompt(null);
                        if (sset != null && sset.Count >= 1)
                        {
                            Document.UndoHistory.StoreUndoGroup(true, "TrimEx_Erase");

                            foreach (vdFigure ent in sset)
                            {
                                if (ent is vdCurve)
                                {
                                    ent.Invalidate();
                                    ent.Deleted = true;
                                }
                            }
                            sset.RemoveAll();
                            Document.UndoHistory.StoreUndoGroup(false, "TrimEx_Erase");
                        }

                    }
                    else if (result.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "undo")
                    {
                        // Undo runs only if the history has changed since the command started;
                        // otherwise retValue becomes false, even after earlier successful trims.
                        if (this.Document.UndoHistory.LatestUndoHistoryValue != latestUndoValue)
                            this.Document.UndoHistory.Undo();
                        else
                            retValue = false;
                    }
                    else if (result.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "projection")
                    {
                        // The prompt and the default answer both show the current projection
                        // setting; answers are compared case-insensitively, and a null or
                        // unmatched answer leaves the setting unchanged.
                        this.Prompt("Enter a projection option <" + GlobalizedDictionary.Dictionary[this.Document.ProjectionTrimExtend.ToString()] + "> None,Ucs or View:");
                        this.Document.ActionUtility.SetAcceptedStringValues(new string[] { "None;N;n", "Ucs;U;u", "View;V;v" }, this.Document.ProjectionTrimExtend.ToString());

                        string outstr = this.Document.ActionUtility.getUserString();
                        this.Prompt(null);
                        if (outstr != null)
                        {
                            if (outstr.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "none")
                            {
                                this.Document.ProjectionTrimExtend = vdDocument.ProjectionTrimExtendEnum.None;
                            }
                            else if (outstr.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "ucs")
                            {
                                this.Document.ProjectionTrimExtend = vdDocument.ProjectionTrimExtendEnum.UCS;

                            }
                            else if (outstr.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "view")
                            {
                                this.Document.ProjectionTrimExtend = vdDocument.ProjectionTrimExtendEnum.View;

                            }


                        }
                    }
                }
            }
            else if (ObjectToTrim is object[])
            {
                // The non-interactive form needs a two-element array, a curve followed by a point
                // in user coordinates, and trims once with the three-argument Trim; any other
                // shape leaves retValue false and ends in the error event.
                object[] o = (object[])ObjectToTrim;
                if (o.GetUpperBound(0) == 1 && o[0] is vdFigure && o[0] is vdCurve)
                {
                    cv = (vdCurve)o[0];
                    pt = o[1] as gPoint;
                    pt = Document.User2WorldMatrix.Transform(pt);

                    selection.Invalidate();
                    retValue = cv.Trim(selection, pt, out outCurve);
                }
            }



            // Highlights set by this command are reset with undo recording off; each handle is
            // looked up again, and a figure that can no longer be found is skipped.
            Document.UndoHistory.PushEnable(false);
            foreach (vdHandle hand in lightFigures)
            {
                vdFigure fig = this.Document.FindFromHandle(hand, typeof(vdFigure)) as vdFigure;
                if (fig != null)
                {
                    fig.Invalidate();
                    fig.HighLight = false;
                }

            }
            Document.UndoHistory.PopEnable();
            // The outer TrimEx group is closed on every path that passed CmdSelect, which is every
            // path that opened it.
            Document.UndoHistory.StoreUndoGroup(false, "TrimEx");
            // The end event is raised only when at least one trim reported success and no later
            // Undo request reset retValue; otherwise the error event is raised.
            if (retValue)
            {
                if (this.Document != null)
                    this.Document.RaiseActionEnd("CmdTrimEx");
            }
            else if (this.Document != null)
                this.Document.RaiseActionError("CmdTrimEx");
            return retValue;
        }
    }
}

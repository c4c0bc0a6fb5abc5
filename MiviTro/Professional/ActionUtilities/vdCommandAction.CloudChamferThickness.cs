/*
 * Adds interactive drawing commands to vdCommandAction: a cloud outline built around a curve or
 * drawn freehand, chamfers between two lines or at polyline vertices, thickness on a curve or
 * polyhatch with an optional conversion to a mesh, and hiding polyface edges. Each command first
 * calls RaiseActionStart and gives up with false if that returns true. Each argument is then
 * either prompted for, when IsObjectUser says so, or checked against the expected type. A failed
 * prompt or a wrong type jumps to a label that raises RaiseActionError and returns false, and a
 * finished run raises RaiseActionEnd and returns true. Edits to the drawing are bracketed by
 * StoreUndoGroup(true) and StoreUndoGroup(false), and the static Ex helpers build a
 * vdCommandAction for a document and call the command with null arguments.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Actions;
using MiviTro.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.CommandActions;
using MiviTro.Render;

namespace MiviTro.Professional.ActionUtilities
{
	#region vdCommandAction

    /// <summary>
    /// Implements a set of high level commands that can be called to execute SDK tasks.
    /// </summary>    
	public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
	{
		#region Commands

        /// <summary>
        /// Replaces a curve with a polyline whose vertices all share one bulge, or lets the user
        /// draw a cloud freehand. ArcDistance is the spacing between vertices and figure is the
        /// curve to convert; either may be requested from the user. Returns true when the command
        /// ends normally, including when no curve ends up chosen.
        /// </summary>
        public bool CmdCloud(object ArcDistance, object figure)
        {
            if (Document != null)
                if (Document.RaiseActionStart("cmdCloud"))
                    return false;

            // Every vertex of the generated cloud gets this same bulge, so all of its segments bow
            // alike.
            double BUL = 0.5206;

            //-----------------------------------------------------------------------------------------
            //Get Arc distance
            //-----------------------------------------------------------------------------------------
            double _ArcDistance = Document.CloudDistance;
            if (IsObjectUser(ArcDistance))
            {
                // The prompt shows the current distance, and SetAcceptedStringValues with no
                // keywords makes that value the default answer.
                Document.Prompt(GlobalizedDictionary.Dictionary["Select Arc Distance:(" + _ArcDistance.ToString() + ")"]);
                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, _ArcDistance);
                object retstr = Document.ActionUtility.getUserDist(null);
                Document.Prompt(null);
                // A cancelled prompt (null) and a non-double answer both end the command through
                // the error path.
                if (retstr == null)
                    goto _EndFunc;
                if (!(retstr is double))
                    goto _EndFunc;
                _ArcDistance = (double)retstr;
            }
            else if (ArcDistance is double) _ArcDistance = (double)ArcDistance;
            else goto _EndFunc;

            // Stored before the curve is chosen, so a new distance persists even if the rest of
            // the command is cancelled.
            Document.CloudDistance = _ArcDistance;

            //-----------------------------------------------------------------------------------------
            //Get Curve
            //-----------------------------------------------------------------------------------------
            vdCurve fig = null;
            if (IsObjectUser(figure))
            {
                // The user can either start drawing a cloud from a point or type the Entity
                // keyword to pick an existing curve.
                Prompt("Specify First Point or [Entity]:");
                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Entity;E;e" });
                // getUserPoint returns either a gPoint or the accepted keyword as a string. A
                // string other than "Entity" leaves fig null, so the command skips the cloud step
                // and still ends with RaiseActionEnd and true.
                object retstr = Document.ActionUtility.getUserPoint();
                Prompt(null);
                if (retstr == null)
                    goto _EndFunc;
                gPoint pt = retstr as gPoint;
                if (pt == null)
                {
                    if (retstr is string && string.Compare((string)retstr, "Entity") == 0)
                    {
                        //select figure
                        Prompt("Select Curve:");
                        vdPrimaries.vdFigure selfig;
                        gPoint _ptside;
                        // The pick allows figures on locked layers to be modified
                        // (EnableModifyEntity), since the chosen curve is later marked deleted.
                        StatusCode sc = Document.ActionUtility.getUserEntity(
                            out selfig, out _ptside, vdDocument.LockLayerMethodEnum.EnableModifyEntity);
                        Prompt(null);
                        if (sc != StatusCode.Success)
                            goto _EndFunc;
                        // Only vdCurve picks are accepted here. Arguments passed in code are
                        // limited further below to circles, arcs, ellipses, polylines and
                        // rectangles.
                        if (!(selfig is vdFigures.vdCurve))
                            goto _EndFunc;
                        fig = (vdFigures.vdCurve)selfig;  
                    }
                }
                else
                {
                    //------------------------------------------------------------
                    //normal condition
                    //------------------------------------------------------------
                    fig = null;
                    // Freehand mode: ActionCloud starts at the picked point and uses the chosen
                    // arc distance while the user draws. fig stays null, so the divide-and-bulge
                    // step below is skipped.
                    ActionCloud action = new ActionCloud(pt, Document.ActiveLayOut, _ArcDistance);

                    // A null result means the drawing action was cancelled, and the method returns
                    // false directly without raising the action error event.
                    retstr = Document.ActionUtility.getUserActionEntity(action);
                    if (retstr != null)
                    {
                        //find last figure
                        vdPolyline pline = action.Entity as vdPolyline;
                        if (pline == null)
                            goto _EndFunc;

                        if (Document != null)
                            Document.UndoHistory.StoreUndoGroup(true);

                        // A new polyline copies the action's preview polyline and is then moved by
                        // User2WorldMatrix, so the stored entity is in world coordinates while the
                        // action's entity is in user coordinates.
                        vdPolyline pl = new vdPolyline(Document);
                        pl.MatchProperties(pline, Document);
                        pl.Transformby(Document.User2WorldMatrix);

                        // The new polyline goes into the action layout and is drawn inside one
                        // undo group, so a single undo removes it.
                        Document.ActionLayout.Entities.AddItem(pl);
                        Document.ActionDrawFigure(pl);

                        if (Document != null)
                            Document.UndoHistory.StoreUndoGroup(false);
                    }
                    else return false;
                }
            }
            else if (figure is vdPrimaries.vdFigure && figure is vdFigures.vdCurve &&
            (figure is vdFigures.vdCircle || figure is vdFigures.vdArc || figure is vdFigures.vdEllipse ||
            figure is vdFigures.vdPolyline || figure is vdFigures.vdRect))
                fig = figure as vdFigures.vdCurve;
            else goto _EndFunc;

            //-----------------------------------------------------------------------------------------
            //Do the cloud
            //-----------------------------------------------------------------------------------------
            if (fig != null)
            {
                // The number of vertices comes from the curve length and the arc distance, with
                // the fraction dropped. Example: length 10 and distance 3 give ndiv 3, and the
                // curve is divided with 4. A null result from Divide aborts through the error path
                // before any undo group is opened.
                int ndiv = (int)(fig.Length() / _ArcDistance);
                gPoints pts = fig.Divide(ndiv + 1);
                if (pts == null)
                    goto _EndFunc;

                // Each division point becomes a vertex, and all of them get the same bulge BUL.
                Vertexes vert = new Vertexes(pts);
                foreach (Vertex v in vert)
                    v.Bulge = BUL;

                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(true);

                // create the cloud polyline
                vdPolyline pline = new vdPolyline(Document);
                // The cloud polyline takes its properties from the source curve before receiving
                // the vertex list, then is added to the action layout.
                pline.MatchProperties(fig, Document);
                pline.VertexList = vert;
                Document.ActionLayout.Entities.AddItem(pline);

                // The source curve is marked Deleted rather than removed from its collection, with
                // Invalidate before and after Update so the area it covered on screen is
                // refreshed. Both the new polyline and the deletion fall inside the same undo
                // group.
                fig.Invalidate();
                fig.Deleted = true;
                fig.Update();
                fig.Invalidate();

                Document.ActionDrawFigure(pline);

                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(false);
            }

            if (Document != null)
                Document.RaiseActionEnd("cmdCloud");

            return true;
        // Every failure path of CmdCloud jumps here.
        _EndFunc:
            if (Document != null)
                Document.RaiseActionError("cmdCloud");
            return false;
        }

        /// <summary>
        /// Runs the chamfer command on a document with null for every option and runonce false.
        /// </summary>
        public static void ChamferEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdChamfer(null, null, null, null, null, null, null, false);
        }

        /// <summary>
        /// Chamfers two lines, a polyline, or a sequence of user picks. Distance1 and Distance2
        /// apply to the distance method, and DistanceForAngle with Angle (given in degrees) apply
        /// to the angle method. Method is a boxed int cast to ChamferMethodEnum. With runonce true,
        /// the interactive loop ends after the first chamfer made.
        /// </summary>
        public bool CmdChamfer(object selset,object Distance1, object Distance2,
        object DistanceForAngle, object Angle, object Method, object Trim, bool runonce)
        {
            if (Document != null)
                if (Document.RaiseActionStart("cmdChamfer"))
                    return false;

            // Local settings start from the document's ChamferSettings. The angle is kept in
            // radians while the command runs, because the settings hold degrees and the input and
            // formatting calls here work with radians.
            double currentd1 = Document.ChamferSettings.Distance1;
            double currentd2 = Document.ChamferSettings.Distance2;
            double currentdOfAngle = Document.ChamferSettings.DistanceForAngleMethod;
            double currentAngle = Globals.DegreesToRadians(Document.ChamferSettings.Angle);
            vdDocument.ChamferMethodEnum currentmethod = Document.ChamferSettings.ChamferMethod;
            bool currenttrim = Document.ChamferSettings.Trim;
            // strtrim is only the label used in the settings prompt, and the Trim keyword handler
            // keeps it in step with currenttrim.
            string strtrim = "";
            if (currenttrim)
                strtrim = "Trim";
            else
                strtrim = "no Trim";

            // Each option follows the same rule: if IsObjectUser says so, the document setting is
            // kept; a value of the expected type overrides it; any other value ends the command
            // through _3. The options are checked in order, so one bad argument stops the command
            // before selset is looked at.
            if (IsObjectUser(Distance1))
                currentd1 = Document.ChamferSettings.Distance1;
            else if (Distance1 is double)
                currentd1 = (double)Distance1;
            else goto _3;

            if (IsObjectUser(Distance2))
                currentd2 = Document.ChamferSettings.Distance2;
            else if (Distance2 is double)
                currentd2 = (double)Distance2;
            else goto _3;

            if (IsObjectUser(DistanceForAngle))
                currentdOfAngle = Document.ChamferSettings.DistanceForAngleMethod;
            else if (DistanceForAngle is double)
                currentdOfAngle = (double)DistanceForAngle;
            else goto _3;

            // A passed Angle is in degrees and is converted to radians here, like the stored
            // setting.
            if (IsObjectUser(Angle))
                currentAngle = Globals.DegreesToRadians(Document.ChamferSettings.Angle);
            else if (Angle is double)
                currentAngle = Globals.DegreesToRadians((double)Angle);
            else goto _3;

            if (IsObjectUser(Method))
                currentmethod = Document.ChamferSettings.ChamferMethod;
            else if (Method is int)
                currentmethod = (vdDocument.ChamferMethodEnum) Method;
            else goto _3;

            if (IsObjectUser(Trim))
                currenttrim = Document.ChamferSettings.Trim;
            else if (Trim is bool)
                currenttrim = (bool)Trim;
            else goto _3;

            // A selection given in code is handled without prompting. It must be a vdSelection
            // holding either two lines or one polyline, and anything else is an error.
            if (!IsObjectUser(selset))
            {
                if (selset is vdSelection)
                {
                    //chamfer selset
                    vdSelection givenSelection = selset as vdSelection;
                    if(givenSelection.Count==2)
                    {
                        //
                        // Chamfer 2 lines
                        //
                        if (Document != null)
                            Document.UndoHistory.StoreUndoGroup(true, "chamfer");

                        vdLine line1 = givenSelection[0] as vdLine;
                        vdLine line2 = givenSelection[1] as vdLine;

                        // This exit happens after the undo group has been opened, so that group
                        // is closed before leaving on this path.
                        if (line1 == null || line2 == null)
                        {
                            if (Document != null)
                                Document.UndoHistory.StoreUndoGroup(false);
                            goto _3;
                        }

                        // Invalidating both lines before and after ChamferLines refreshes their
                        // old and new extents, since trimming may change them.
                        line1.Invalidate();
                        line2.Invalidate();

                        vdLine retline = null;

                        bool ok = false;
                        // The distance method passes both distances. The angle method passes the
                        // length along the first line and the angle in radians through the same
                        // two parameters.
                        if (currentmethod == vdDocument.ChamferMethodEnum.Distance)
                            ok = vdLine.ChamferLines(line1, line2, out retline,
                                        currentmethod, currenttrim, currentd1, currentd2);
                        else
                            ok = vdLine.ChamferLines(line1, line2, out retline,
                                        currentmethod, currenttrim, currentdOfAngle, currentAngle);

                        // The connecting chamfer line is added only when ChamferLines reports
                        // success and returned a line.
                        if (ok && retline != null)
                        {
                            Document.ActionLayout.Entities.AddItem(retline);
                            retline.Invalidate();
                        }
			
                        line2.Invalidate();
                        line1.Invalidate();

                        // For a given pair of lines the end event is raised before the undo group
                        // closes, and the method returns without entering the interactive loop.
                        if (Document != null)
                            Document.RaiseActionEnd("cmdChamfer");

                        if (Document != null)
                            Document.UndoHistory.StoreUndoGroup(false);

                        return true;
                    }
                    // One given polyline is chamfered with the current method and its new figures
                    // from coll are added to the action layout. No return follows this block, so
                    // the interactive selection loop below runs afterwards as well.
                    if (givenSelection.Count == 1)
                    {
                        //chamfer one polyline comprised of 2 lines
                        vdPolyline pline = givenSelection[0] as vdPolyline;
                        if (pline == null)
                            goto _3;

                        vdEntities coll = null;
                        pline.Invalidate();

                        // Like ChamferLines, Chamfer takes either the two distances or the length
                        // and radian angle, depending on the method.
                        if (currentmethod == vdDocument.ChamferMethodEnum.Distance)
                            pline.Chamfer(currentd1, currentd2, currentmethod, currenttrim, out coll);
                        else
                            pline.Chamfer(currentdOfAngle, currentAngle, currentmethod, currenttrim, out coll);

                        if (coll != null)
                            foreach (vdPrimaries.vdFigure fig in coll)
                                Document.ActionLayout.Entities.AddItem(fig);

                        pline.Invalidate();
                    }
                    else goto _3;
                }
                else goto _3;
            }

            //==========================================================
            // Generic Selection
            //==========================================================
            vdPrimaries.vdFigure fig1;
            vdPrimaries.vdFigure fig2;
            vdPrimaries.vdFigure lastfig;
            gPoint lastpoint;
            bool exitcmd;

            fig1 = null;
            fig2 = null;
            lastfig = null;
            lastpoint = null;
            exitcmd = false;

            // One undo group spans the whole interactive session and closes after the loop, so
            // every chamfer made in one run is undone together.
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(true, "chamfer");

            vdSelection insset;
            // The temporary selection is fetched or created by name and emptied, then collects
            // each picked figure without duplicate checks.
            insset = Document.Selections.Add("VDRAW_TEMPORARY_SELSET");
            insset.RemoveAll();

            while (!exitcmd)
            {
                // Shows the current settings on every pass, so a change made through a keyword is
                // visible on the next prompt. The angle is formatted in the document's angular
                // units.
                Document.Prompt("\r\n" + GlobalizedDictionary.Dictionary["Current Settings:"] +
                GlobalizedDictionary.Dictionary[" Distance1:"] + currentd1.ToString() + ", " +
                GlobalizedDictionary.Dictionary[" Distance2:"] + currentd2.ToString() + ", " +
                GlobalizedDictionary.Dictionary["Distance for angle method:"] + currentdOfAngle.ToString() + ", " +
                GlobalizedDictionary.Dictionary[" Angle:"] + Document.aunits.FormatAngle(currentAngle) +
                GlobalizedDictionary.Dictionary[" Method:"] + GlobalizedDictionary.Dictionary[currentmethod.ToString()] + ", " +
                GlobalizedDictionary.Dictionary[strtrim]);
                Document.Prompt(null);

                // The prompt tells whether the next pick will be the first line or the second one
                // of a pair.
                if (fig1 == null)
                    Prompt("Select First Figure or (P)olyline,(D)istance,(A)ngle,(M)ethod,(T)rim:");
                else
                    Prompt("Select Second Figure or (P)olyline,(D)istance,(A)ngle,(M)ethod,(T)rim:");

                Document.ActionUtility.SetAcceptedStringValues(
                    new string[] { "Polyline;P;p", "Trim;T;t", "Method;M;m", "Distance;D;d", "Angle;A;a" });
                // Returns the typed keyword, or an empty string with the picked figure and point
                // in the out parameters. Figures on locked layers can still be picked from a
                // point.
                string retstr = Document.ActionUtility.getUserEntityWithStringValues(
                    out lastfig, out lastpoint, vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint);
                insset.AddItem(lastfig,true,vdSelection.AddItemCheck .Nochecking);
                Document.Prompt(null);
                

                // An empty answer with no figure ends the session. A highlighted first line, and a
                // second one if set, is unhighlighted first so no highlight is left behind.
                if (retstr == "" && lastfig == null)
                {//exit cmd
                    if (fig1 != null)
                    {
                        fig1.HighLight = false;
                        fig1.Invalidate();
                    }
                    if (fig2 != null)
                    {
                        fig2.HighLight = false;
                        fig2.Invalidate();
                    }
                    exitcmd = true;
                }
                else if (retstr != "")
                {//specials commands ddistance,polyline,....
                    switch (retstr)
                    {
                        case "Trim":
                            {
                                // Yes is the default answer. A cancel (null) leaves the trim
                                // setting unchanged.
                                Prompt("Trim? (Y)es/(N)o");
                                Document.ActionUtility.SetAcceptedStringValues(
                                    new string[] { "Yes;Y;y", "No;N;n" }, "Yes");
                                string outstr = Document.ActionUtility.getUserString();
                                Prompt(null);

                                if (outstr == null)
                                    break;

                                // The choice updates the local flag, the document's stored setting
                                // and the label shown in the settings prompt.
                                if (outstr == "Yes")
                                {
                                    currenttrim = true;
                                    Document.ChamferSettings.Trim = currenttrim;
                                    strtrim = "Trim";
                                    break;
                                }
                                if (outstr == "No")
                                {
                                    currenttrim = false;
                                    Document.ChamferSettings.Trim = currenttrim;
                                    strtrim = "no Trim";

                                    break;
                                }
                                break;
                            }
                        case "Method":
                            {
                                // Distance is the default answer. The chosen method is also saved
                                // to the document for later runs.
                                Prompt("Method? (D)istance/(A)ngle");
                                Document.ActionUtility.SetAcceptedStringValues(
                                    new string[] { "Distance;D;d", "Angle;A;a" }, "Distance");
                                string outstr = Document.ActionUtility.getUserString();
                                Prompt(null);

                                if (outstr == null)
                                    break;

                                if (outstr == "Distance")
                                {
                                    currentmethod = vdDocument.ChamferMethodEnum.Distance;
                                    Document.ChamferSettings.ChamferMethod = currentmethod;
                                    break;
                                }
                                if (outstr == "Angle")
                                {
                                    currentmethod = vdDocument.ChamferMethodEnum.Angle;
                                    Document.ChamferSettings.ChamferMethod = currentmethod;

                                    break;
                                }
                                break;
                            }//end method
                        case "Distance":
                            {
                                // The current first distance is offered as the default.
                                Prompt(GlobalizedDictionary.Dictionary["Specify first chamfer distance"] + "(" + currentd1.ToString() + "):");
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, currentd1);
                                object retobject = Document.ActionUtility.getUserDist(null);
                                Prompt(null);

                                if (retobject == null)
                                    break;

                                // The first answer is copied into both distances, so the second
                                // prompt offers it as its default. If the second prompt is
                                // cancelled, the break comes before saving: entering 5 and then
                                // cancelling leaves both local distances at 5 for this session
                                // while the document keeps its old values.
                                currentd1 = (double)retobject; currentd2 = (double)retobject;


                                Prompt(GlobalizedDictionary.Dictionary["Specify second chamfer distance"] + "( " + currentd2.ToString() + " ):");
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, currentd2);

                                retobject = Document.ActionUtility.getUserDist(null);
                                Prompt(null);

                                if (retobject == null)
                                    break;

                                currentd2 = (double)retobject;

                                // Both distances reach the document only after both prompts
                                // succeed.
                                Document.ChamferSettings.Distance1 = currentd1;
                                Document.ChamferSettings.Distance2 = currentd2;
                                break;
                            }
                        case "Angle":
                            {
                                // Asks for the chamfer length along the first line, and this value
                                // is saved to the document at once, before the angle is asked.
                                Prompt(GlobalizedDictionary.Dictionary["Specify chamfer length on the first line"] + "( " + currentdOfAngle.ToString() + " ):");
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, currentdOfAngle);
                                object retobject = Document.ActionUtility.getUserDist(null);
                                Prompt(null);
                                if (retobject == null)
                                    break;
                                currentdOfAngle = (double)retobject;
                                Document.ChamferSettings.DistanceForAngleMethod = currentdOfAngle;

                                Prompt(GlobalizedDictionary.Dictionary["Specify chamfer angle from the first line"] + "( " + Document.aunits.FormatAngle(currentAngle) + " ):");
                                // The default and the answer are in radians. The answer is stored
                                // in degrees, so 0.5 rad is saved as about 28.65.
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, currentAngle);
                                retobject = Document.ActionUtility.getUserAngle(null);
                                Prompt(null);
                                if (retobject == null)
                                    break;
                                // A cancelled angle prompt breaks here, so the new length stays
                                // saved while the angle keeps its old value.
                                currentAngle = (double)retobject;
                                Document.ChamferSettings.Angle = Globals.RadiansToDegrees(currentAngle);

                                break;
                            }//end angle
                        case "Polyline":
                            {
                                //get polyline to chamfer
                                vdPrimaries.vdFigure figl = null;
                                gPoint retpoint;
                                Prompt("Select Polyline to chamfer:");
                                Document.ActionUtility.getUserEntity(
                                    out figl, out retpoint, vdDocument.LockLayerMethodEnum.EnableModifyEntity);
                                Prompt(null);

                                if (figl == null)
                                    break;

                                vdPolyline pline = figl as vdPolyline;
                                if (pline == null)
                                    break;

                                vdEntities coll = null;
                                pline.Invalidate();

                                // The figures Chamfer returns in coll are added to the action
                                // layout. They fall inside the session's undo group.
                                if (currentmethod == vdDocument.ChamferMethodEnum.Distance)
                                    pline.Chamfer(currentd1, currentd2, currentmethod, currenttrim, out coll);
                                else pline.Chamfer(currentdOfAngle, currentAngle, currentmethod, currenttrim, out coll);

                                if (coll != null)
                                    foreach (vdPrimaries.vdFigure fig in coll)
                                        Document.ActionLayout.Entities.AddItem(fig);

                                pline.Invalidate();

                                // With runonce, a polyline chamfer ends the session.
                                if (runonce)
                                    exitcmd = true;

                                break;

                            }//end Polyline
                    }//end switch Only if Distance,Polyline, commands
                }//end else if retstr != "" - Only if  Distance,Polyline, commands
                else if (lastfig != null) //this is not the specials command
                {
                    // A picked polyline is chamfered at the vertex nearest the pick point, and any
                    // pending first line is dropped.
                    vdPolyline pline = lastfig as vdPolyline;
                    if (pline != null)
                    {
                        //its a polyline or a arc
                        //find in which segment the point belongs
                        int index = pline.SegmentIndexFromPoint(lastpoint, Globals.DefaultPointEquality);
                        gPoints pts = pline.GetSamplePoints();
                        if (pts[index].Distance3D(lastpoint) > pts[index + 1].Distance3D(lastpoint))
                            index++;

                        // Index 0, the start vertex, is mapped to the last sample point, so a pick
                        // at the first vertex is chamfered at the polyline's final point.
                        if (index == 0) index = pts.Count - 1;

                        pline.Invalidate();

                        // ChamferAtIndex adds its new figures to coll, and they are moved into the
                        // action layout only when it is not empty.
                        vdEntities coll = new vdEntities();
                        if (currentmethod == vdDocument.ChamferMethodEnum.Distance)
                            pline.ChamferAtIndex(index,currentd1,currentd2,vdDocument.ChamferMethodEnum.Distance,
                                                currenttrim, coll);
                        else
                            pline.ChamferAtIndex(index, currentdOfAngle, currentAngle, vdDocument.ChamferMethodEnum.Angle,
                                                currenttrim, coll);

                        if (coll.Count != 0)
                            foreach (vdPrimaries.vdFigure newfig in coll)
                                Document.ActionLayout.Entities.AddItem(newfig);

                        pline.Invalidate();
                        //halt to 2 lines mode
                        fig1 = null;
                        fig2 = null;

                        if (runonce)
                            exitcmd = true;
                    }//if it is polyline
                    else if (lastfig is vdLine)
                    {
                        // The first line is remembered and highlighted so the user can see which
                        // line is waiting for its partner.
                        if (fig1 == null)
                        {
                            fig1 = lastfig as vdLine;
                            fig1.HighLight = true;
                            fig1.Invalidate();
                        }
                        else if (fig1 is vdLine)
                        {
                            // The second line completes the pair, and the two are chamfered with
                            // the current method just as in the two-line selection case.
                            fig2 = lastfig as vdLine;
                            fig1.Invalidate();
                            fig2.Invalidate();

                            vdLine retline = null;

                            bool ok = false;
                            if (currentmethod == vdDocument.ChamferMethodEnum.Distance)
                                ok = vdLine.ChamferLines(fig1 as vdLine, fig2 as vdLine, out retline,
                                currentmethod, currenttrim, currentd1, currentd2);
                            else
                                ok = vdLine.ChamferLines(fig1 as vdLine, fig2 as vdLine, out retline,
                               currentmethod, currenttrim, currentdOfAngle, currentAngle);

                            if (ok && retline != null)
                            {
                                Document.ActionLayout.Entities.AddItem(retline);
                                retline.Invalidate();
                            }
                            fig2.Invalidate();
                            // After the chamfer the first line's highlight is removed and both
                            // references are cleared, ready for a new pair.
                            fig1.HighLight = false;
                            fig1.Invalidate();


                            fig1 = null;
                            fig2 = null;

                            // With runonce, one completed line pair ends the session. Picks that
                            // are neither a polyline nor a line only go into the temporary
                            // selection and change nothing.
                            if (runonce)
                                exitcmd = true;
                        }
                    }
                }//if there is no special commad
            }//end while exiCmd;
            
            // Closes the group opened before the loop, then raises the end event.
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(false, "chamfer");

            if (Document != null)
                Document.RaiseActionEnd("cmdChamfer");

            return true;
        // Error exit for CmdChamfer: raises the error event and returns false.
        _3:
            if (Document != null)
                Document.RaiseActionError("cmdChamfer");
            return false;
        }
        #region Thickness
        /// <summary>
        /// Runs the thickness command on a document with null for every argument.
        /// </summary>
        public static void CmdThicknessEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdThickness(null, null, null);
        }
        /// <summary>
        /// Sets a thickness on a curve or polyhatch, and can replace the figure with a mesh built
        /// from a solid-filled clone. The steps run in order: figure, thickness, then the covers
        /// question. A failure at any step sends control to _EndCmd.
        /// </summary>
        public bool CmdThickness(object curve, object Thickness, object ConvertToPolyfaceWithCovers)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdThickness"))
                    return false;

            /////////////////////////////////////////////////////////////////////////
            //Get Curve
            /////////////////////////////////////////////////////////////////////////
            vdPrimaries.vdFigure fig = null;
            double thickness = 0;

            // The pick ignores lock layers. Both vdCurve and vdPolyhatch are accepted, and a
            // polyhatch is accepted only when picked, because a passed argument must be a vdCurve.
            if (IsObjectUser(curve))
            {
                Prompt("Select Curve:");
                vdPrimaries.vdFigure retfig;
                gPoint gp;
                StatusCode sc = Document.ActionUtility.getUserEntityIgnoreLockLayers(out retfig, out gp);
                Prompt(null);
                if (sc != StatusCode.Success)
                    goto _EndCmd;
                fig = retfig as vdFigures.vdCurve;
                if (fig != null)
                    goto _GetThickness;
                fig = retfig as vdFigures.vdPolyhatch;
                if (fig != null)
                    goto _GetThickness;
                goto _EndCmd;
            }
            if(!(curve is vdFigures.vdCurve)) goto _EndCmd;
            fig = curve as vdFigures.vdCurve;
            if (fig == null)
                goto _EndCmd;

            /////////////////////////////////////////////////////////////////////////
            //Get Thickness
            /////////////////////////////////////////////////////////////////////////
        _GetThickness:
            if (fig != null)
            {
                // The interactive value comes from ActionThickness, which is waited on until it
                // finishes. Its Value is cast to double, and any status other than Success aborts.
                if (IsObjectUser(Thickness))
                {
                    ActionThickness action = new ActionThickness(null, Document.ActiveLayOut, fig);
                    Document.ActionAdd(action);
                    Prompt("Thickness:");
                    StatusCode sc2 = Document.ActionWaitToFinish(action, true);
                    Prompt(null);
                    if (sc2 != StatusCode.Success)
                        goto _EndCmd;
                    thickness = (double)action.Value;
                }
                else if (!(Thickness is double))
                    goto _EndCmd;
                else thickness = (double)Thickness;
            }

            // The thickness is applied and the figure updated before the covers question, so it
            // stays set even if that question is cancelled later.
            if (fig != null)
            {
                fig.Invalidate();
                if (fig is vdFigures.vdPolyhatch)
                {
                    ((vdFigures.vdPolyhatch)fig).Thickness = thickness;
                }
                else if (fig is vdFigures.vdCurve)
                {
                    ((vdFigures.vdCurve)fig).Thickness = thickness;
                }
                fig.Update();
                fig.Invalidate();
            }
            else goto _EndCmd;
            /////////////////////////////////////////////////////////////////////////
            //Convert To Polyface With Covers
            /////////////////////////////////////////////////////////////////////////
            bool convert = false;
            // Yes is the default answer. A null or empty answer ends the command through the error
            // path, and any answer other than Yes means no conversion.
            if (IsObjectUser(ConvertToPolyfaceWithCovers))
            {
                Prompt("Add Covers [Yes/No] <Y>:");
                Document.ActionUtility.SetAcceptedStringValues(new string[]{"Yes;Y;y","No;N;n"}, "Yes");
                string addcovers = Document.ActionUtility.getUserString();
                Prompt(null);
                if (addcovers == null || addcovers == "")
                    goto _EndCmd;
                if (addcovers == "Yes") convert = true;
                else convert = false;
            }
            else if (!(ConvertToPolyfaceWithCovers is bool)) goto _EndCmd;
            else convert = (bool)ConvertToPolyfaceWithCovers;

            // Conversion needs a figure that implements IvdHatchFigure, and it works on a clone so
            // the original stays intact until a mesh exists.
            if (convert && fig is vdPrimaries.vdFigure &&
            fig is vdObjects.IvdHatchFigure)
            {
                // The clone gets the thickness explicitly and is updated before its hatch is
                // replaced.
                vdFigure newfig = fig.Clone(Document) as vdFigure;
                if (newfig is vdFigures.vdPolyhatch)
                {
                    ((vdFigures.vdPolyhatch)newfig).Thickness = thickness;
                }
                else if (newfig is vdFigures.vdCurve)
                {
                    ((vdFigures.vdCurve)newfig).Thickness = thickness;
                }
                newfig.Update();

                (newfig as vdObjects.IvdHatchFigure).HatchProperties =
                    new vdHatchProperties(VdConstFill.VdFillModeSolid);
                (newfig as vdObjects.IvdHatchFigure).HatchProperties.FillColor = fig.PenColor;

                vdPolyface mesh = null;
                if (newfig is vdFigures.vdPolyhatch)
                {
                    mesh = ((vdFigures.vdPolyhatch)newfig).ToMesh(0);
                }
                else if (newfig is vdFigures.vdCurve)
                {
                    mesh = ((vdFigures.vdCurve)newfig).ToMesh(0);
                }
                // The mesh is added and drawn, and the original is marked Deleted only when ToMesh
                // returned a mesh. Otherwise the original keeps its new thickness.
                if (mesh != null)
                {
                    Document.ActionLayout.Entities.AddItem(mesh);
                    Document.ActionDrawFigure(mesh);
                    fig.Deleted = true;
                    fig.Update();
                    fig.Invalidate();
                }
            }
            // The original is redrawn in both cases, showing its new thickness or clearing it if
            // deleted.
            Document.ActionDrawFigure(fig);

            if (Document != null)
                Document.RaiseActionEnd("CmdThickness");
            return true;
        // Error exit for CmdThickness.
        _EndCmd:
            if (Document != null)
                Document.RaiseActionError("CmdThickness");
            return false;
        }
        #endregion
        #region CmdHidePolyfaceEdges

        /// <summary>
        /// Runs the hide-edges command on a document with null for both arguments.
        /// </summary>
        public static void CmdHidePolyfaceEdgesEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdHidePolyfaceEdges(null, null);
        }

        /// <summary>
        /// Hides edges of a polyface by making entries of its FaceList negative. Polyface is the
        /// mesh and Edges an Int32Array of FaceList positions; either can come from the user.
        /// </summary>
        public bool CmdHidePolyfaceEdges(object Polyface, object Edges)  
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdHidePolyfaceEdges"))
                    return false;

            /////////////////////////////////////////////////////////////////////////
            //Get Polyface
            /////////////////////////////////////////////////////////////////////////
            vdFigures.vdPolyface polyf = null;
            // point holds the interactive pick on the polyface and is reused as the starting
            // position for edge selection.
            gPoint   point = null;
            if (IsObjectUser(Polyface))
            {
                Prompt("Select Edges:");
                vdPrimaries.vdFigure retfig;
                StatusCode sc = Document.ActionUtility.getUserEntity(out retfig,out point);
                Prompt(null);
                if (sc != StatusCode.Success)
                    goto _EndCmd;
                polyf = retfig as vdFigures.vdPolyface;
                // Only a vdPolyface pick continues. Any other figure ends the command with the
                // error event.
                if (polyf != null)
                    goto _GetEdges;
                goto _EndCmd;
            }
            if (!(Polyface is vdFigures.vdPolyface)) goto _EndCmd;
            polyf = Polyface as vdFigures.vdPolyface;
        _GetEdges:
            if (polyf != null)
            {
                Int32Array  indexes = null;

                if (IsObjectUser(Edges))
                {
                    // Selection preview is switched off while edges are chosen and the previous
                    // flags are restored on every exit from this block, including the cancel at
                    // the point prompt.
                    vdRenderGlobalProperties.SelectionPreviewFlags selprev;
                    selprev = Document.GlobalRenderProperties.SelectionPreview;
                    Document.GlobalRenderProperties.SelectionPreview = 
                        vdRenderGlobalProperties.SelectionPreviewFlags.OFF;

                    Prompt("Select Edges:");
                    gPoint mppoint;
                    // The action takes a pixel position, so the pick point goes user → world →
                    // screen. This uses point from the interactive polyface pick; with a
                    // passed polyface the user picks the point here first.
                    if (point == null)
                    {
                        point = Document.ActionUtility.getUserPoint() as gPoint;
                        if (point == null)
                        {
                            Prompt(null);
                            Document.GlobalRenderProperties.SelectionPreview = selprev;
                            goto _EndCmd;
                        }
                    }
                    // The action takes a pixel position, so the pick point goes user to world to
                    // screen. Example: a world point that projects to pixel (120.7, 45.2) becomes
                    // Point(120, 45) after the int casts.
                    mppoint = Document.World2PixelMatrix.projectTransform(
                      Document.User2WorldMatrix.Transform(point));

                    // The edge-selection action runs on the active layout starting from the
                    // projected point, and its result is read from Value after it finishes. The
                    // status from ActionWaitToFinish is not checked.
                    BaseAction action = new MiviTro.Professional.ActionUtility.ActionPolyfaceEdgeSelect(
                        Document.ActiveLayOut, polyf, new System.Drawing.Point((int)mppoint.x, (int)mppoint.y));
                    Document.ActiveLayOut.ActionAdd(action);
                    Document.ActionWaitToFinish(action, true);
                    Prompt(null);

                    // A Value that is not an Int32Array gives null here, which ends the command
                    // through the error path.
                    indexes = action.Value as Int32Array;

                    Document.GlobalRenderProperties.SelectionPreview = selprev;
                }
                else if (!(Edges is MiviTro.Geometry.Int32Array))
                    goto _EndCmd;
                else indexes = Edges as MiviTro.Geometry.Int32Array;


                // A non-null but empty array counts as success and leaves the polyface unchanged.
                if (indexes != null)
                {
                    if (indexes.Count > 0)
                    {
                        // Each selected entry is forced negative with -|x|, so selecting an
                        // already hidden edge again keeps it hidden. For example 7 becomes -7, and
                        // -7 stays -7.
                        foreach (int index in indexes)
                            polyf.FaceList[index] = Math.Abs(polyf.FaceList[index]) * -1;

                        // Update and Invalidate run once after all entries have changed, rather
                        // than once per edge.
                        polyf.Update();
                        polyf.Invalidate();
                    }

                    if (Document != null)
                        Document.RaiseActionEnd("CmdHidePolyfaceEdges");
                    return true;
                }
            }
        // Every failure of CmdHidePolyfaceEdges, including a null edge array, ends here.
        _EndCmd:
            if (Document != null)
                Document.RaiseActionError("CmdHidePolyfaceEdges");
            return false;
        }
        #endregion
        #region RemovePolyfaceFaces

        /// <summary>
        /// Runs the face-removal command on a document with null for the first two arguments and
        /// true for the third.
        /// </summary>
        public static void CmdRemovePolyfaceFacesEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdRemovePolyfaceFaces(null,null, true);
        }
        #endregion

        #endregion
    }
	#endregion
}

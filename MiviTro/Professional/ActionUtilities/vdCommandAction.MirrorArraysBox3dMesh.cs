/*
 * Implements interactive editing commands: rotating a selection about an axis in 3D, mirroring it
 * across a line, copying it into rectangular or polar arrays, creating a box or an M×N mesh as a
 * polyface, and entry points for purge and change order. Each Cmd method first raises the
 * action-start event. It then takes every parameter either from a user prompt, when IsObjectUser
 * says so, or from the caller's argument, and on a cancelled or wrong-typed answer raises the
 * action-error event and returns false. The transform commands build one Matrix bracketed by
 * World2UserMatrix and User2WorldMatrix, so the geometry is worked out in user coordinates and
 * applied to world-space figures. They apply it inside an undo group, pair
 * TimeStart/TimeUpdateDraw/TimeStop around the figure loop, and invalidate the changed box before
 * raising action end. The static Ex helpers wrap a document in a new vdCommandAction and pass null
 * for every argument, so each value goes through IsObjectUser.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Design;
using System.Globalization;
using System.Runtime.InteropServices;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Serialize;
using MessageBox = System.Windows.Forms.MessageBox;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
    {
        #region Rotate 3d

        /// <summary>
        /// Takes information from user and rotate selected object(s) about an axis,arccording to axis input points or angle
        /// </summary>
        /// <param name="RotAxis">Rotation Axix. X,Y,Z or 2p</param>
        /// <param name="SelSet">Selection Set </param>
        /// <param name="AxisPoints">The base point of the rotation, or for 2p the two axis points. gPoint or array of points</param>
        /// <param name="RotationAngle">Angle of rotation in degrees.</param>
        public bool CmdRotate3d(object RotAxis, object SelSet, object AxisPoints, object RotationAngle)
        {
            // A true result from RaiseActionStart makes the command return false before anything
            // is asked, selected or changed; no error event is raised in that case.
            if (Document != null && Document.RaiseActionStart("CmdRotate3d"))
                return false;
            
            gPoint AxisFirstPoint;
            // Initialised here because it is only filled in on the "2p" paths but read when
            // building the axis vector, and C# requires definite assignment before that read.
            gPoint AxisSecondPoint = new gPoint();
            // Keeps its constructed value when rotAxis matches none of X, Y, Z or 2p, which can
            // only happen with a caller-supplied string.
            Vector RotAxisVector = new Vector();
            double Angle;
            string rotAxis;

            if (IsObjectUser(RotAxis))
            {
                this.Prompt("Rotation Axis [X,Y,Z,2P]");
                // Limits the typed answer to the listed alternatives, each entry giving the
                // accepted spellings separated by semicolons, with "2p" passed as the default.
                Document.ActionUtility.SetAcceptedStringValues(new string[] { "X;x", "Y;y", "Z;z", "2p;2P" }, "2p");
                rotAxis = Document.ActionUtility.getUserString();
                this.Prompt(null);
                // A null answer means no usable string came back, so the command stops with an
                // error before any selection is made.
                if (rotAxis == null)
                {
                    if (Document != null)
                        Document.RaiseActionError("CmdRotate3d");
                    return false;
                }
            }
            else
                rotAxis = (string)RotAxis;


            // Everything that follows needs a successful selection; a failed CmdSelect skips
            // straight to the error at the end of the method.
            if (this.CmdSelect(SelSet))
            {
                // CmdSelect leaves its result under this name, and the command works on the
                // selection taken from the collection under that name.
                vdSelection Selections = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");

                if (IsObjectUser(AxisPoints))
                {
                    // All axis-mode tests use string.Compare with ignoreCase true, so "2P", "2p"
                    // and "x"/"X" are treated alike.
                    if (string.Compare(rotAxis, "2p", true) == 0)
                    {
                        this.Prompt("Axis First Point:");
                    }
                    else
                    {
                        this.Prompt("Base Point:");
                    }
                    // For X, Y and Z this single point is the pivot; for 2p it is also the start
                    // of the axis.
                    StatusCode ret = Document.ActionUtility.getUserPoint(out AxisFirstPoint);

                    this.Prompt(null);
                    if (ret != StatusCode.Success)
                    {
                        if (Document != null)
                            Document.RaiseActionError("CmdRotate3d");
                        return false;
                    }
                    if (string.Compare(rotAxis, "2p", true) == 0)
                    {
                        this.Prompt("Axis Second Point");

                        // The second axis point is asked relative to the first one; both are
                        // needed before the axis direction can be computed.
                        StatusCode ret2 = Document.ActionUtility.getUserRefPoint(AxisFirstPoint, out AxisSecondPoint);

                        this.Prompt(null);
                        if (ret2 != StatusCode.Success)
                        {
                            if (Document != null)
                                Document.RaiseActionError("CmdRotate3d");
                            return false;
                        }
                    }
                }
                else
                {
                    if (string.Compare(rotAxis, "2p", true) == 0)
                    {
                        // In the non-interactive 2p case AxisPoints must be a gPoints holding at
                        // least two points; the first two define the axis.
                        gPoints CAxisPoints = AxisPoints as gPoints;
                        AxisFirstPoint = CAxisPoints[0];
                        AxisSecondPoint = CAxisPoints[1];
                    }
                    else if (AxisPoints is gPoints)
                    {
                        // For X, Y or Z the caller may pass either a gPoints, of which only the
                        // first point is used, or a single gPoint.
                        AxisFirstPoint = (AxisPoints as gPoints)[0];
                    }
                    else
                        AxisFirstPoint = AxisPoints as gPoint;
                }
                if (string.Compare(rotAxis, "x", true) == 0)
                {
                    RotAxisVector = new Vector(1, 0, 0);
                }
                else if (string.Compare(rotAxis, "y", true) == 0)
                {
                    RotAxisVector = new Vector(0, 1, 0);
                }
                else if (string.Compare(rotAxis, "z", true) == 0)
                {
                    RotAxisVector = new Vector(0, 0, 1);
                }
                else if (string.Compare(rotAxis, "2p", true) == 0)
                {
                    // The 2p axis runs from the first to the second point and is normalised, e.g.
                    // (1,1,0) to (1,1,4) gives (0,0,1), the same axis as Z but through (1,1).
                    RotAxisVector = new Vector(AxisSecondPoint - AxisFirstPoint);
                    RotAxisVector.Normalize();
                }
                if (IsObjectUser(RotationAngle))
                {
                    this.Prompt("Rotation:");
                    // The rotation angle is taken through an interactive transform action that
                    // knows the pivot, the selection and the axis; ActionWaitToFinish blocks until
                    // that action ends.
                    ActionGetTranfromSelection getTransformationAction = new ActionGetTranfromSelection(AxisFirstPoint, Document.ActiveLayOut, Selections, ActionTransformParameter.Rotation3d, RotAxisVector);
                    Document.ActionAdd(getTransformationAction);
                    StatusCode ret = Document.ActionWaitToFinish(getTransformationAction, true);
                    this.Prompt(null);
                    if (ret != StatusCode.Success)
                    {
                        if (Document != null)
                            Document.RaiseActionError("CmdRotate3d");
                        return false;
                    }
                    // The action can yield a picked point, turned into an angle from the pivot
                    // with Globals.GetAngle, or a typed number used as it is; neither goes through
                    // the degree conversion applied to a caller-supplied angle.
                    if (getTransformationAction.Value is gPoint)
                        Angle = Globals.GetAngle(AxisFirstPoint, (gPoint)getTransformationAction.Value);
                    else if (getTransformationAction.Value is double)
                        Angle = (double)getTransformationAction.Value;
                    else
                    {
                        if (Document != null)
                            Document.RaiseActionError("CmdRotate3d");
                        return false;
                    }
                }
                else
                {
                    // A caller angle must be a boxed double (a boxed int fails this unboxing cast)
                    // and is given in degrees, converted here to radians: 90 becomes about 1.5708.
                    Angle = (double)RotationAngle;
                    Angle = Globals.DegreesToRadians(Angle);
                }
                {
                    gPoint PlanePoint = AxisFirstPoint;

                    // The chain below moves the pivot to the origin, aligns the rotation axis with
                    // Z through ApplyWCS2ECS, rotates about Z, restores the axis orientation and
                    // moves the pivot back, all between the world-to-user and user-to-world
                    // matrices. Reordering the steps would rotate about the wrong point or axis.
                    Matrix transformation = new Matrix();
                    transformation.Multiply(Document.World2UserMatrix);
                    transformation.TranslateMatrix(-PlanePoint.x, -PlanePoint.y, -PlanePoint.z);
                    transformation.ApplyWCS2ECS(RotAxisVector);
                    transformation.RotateZMatrix(Angle);
                    transformation.ApplyECS2WCS(RotAxisVector);
                    transformation.TranslateMatrix(PlanePoint.x, PlanePoint.y, PlanePoint.z);

                    transformation.Multiply(Document.User2WorldMatrix);
                    // The bounding box is taken before the transform and merged with the box after
                    // it, so the redraw covers both the vacated and the new area.
                    Box changedest = Selections.GetBoundingBox();

                    // The true/false pair of StoreUndoGroup calls puts every Transformby of this
                    // command into one undo group named ROTATE3D.
                    this.Document.UndoHistory.StoreUndoGroup(true, "ROTATE3D");
                    // TimeStart receives the figure count, matching the one TimeUpdateDraw call
                    // made per figure in the loop below.
                    TimeStart(Document, Selections.Count);
                    foreach (vdFigure Figure in Selections)
                    {
                        Figure.Transformby(transformation);
                        TimeUpdateDraw(Document);
                    }
                    TimeStop(Document);
                    this.Document.UndoHistory.StoreUndoGroup(false, "ROTATE3D");
                    changedest.AddBox(Selections.GetBoundingBox());
                    // The invalidated area is padded by PixelSize × (1 + GripSizeScaled/2); for
                    // example a pixel size of 0.01 with a scaled grip size of 10 pads by 0.06, so
                    // grips drawn at the edges are repainted too.
                    this.Document.Invalidate(changedest, Document.ActiveActionRender.PixelSize * (1 + Document.ActiveActionRender.GlobalProperties.GripSizeScaled / 2));
                    if (Document != null) 
                        Document.RaiseActionEnd("CmdRotate3d");
                    return true;
                }
            }

            // Reached only when CmdSelect failed.
            if (Document != null) 
                Document.RaiseActionError("CmdRotate3d");
            return false;
        }
        #endregion

        #region Mirror

        /// <summary>
        /// Execute the mirror action on the specified document.
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void MirrorEx(vdDocument doc)
        {
            // Passing null for every argument makes CmdMirror ask for the selection, both points
            // and the keep option.
            vdCommandAction action = new vdCommandAction(doc);
            action.CmdMirror(null, null, null, null);
        }

        /// <summary>
        /// Take information from the user and mirror the selected objects.
        /// </summary>
        /// <param name="SelSet">the selection Set</param>
        /// <param name="MirrorLinePoint1">the first point of mirror line</param>
        /// <param name="MirrorLinePoint2">the second point of mirror line</param>
        /// <param name="keepSourceObjects">if you like to keep the source objects from deletion.</param>
        public bool CmdMirror(object SelSet, object MirrorLinePoint1, object MirrorLinePoint2, object keepSourceObjects)
        {
            if (Document != null && Document.RaiseActionStart("CmdMirror")) return false;
            if (this.CmdSelect(SelSet) == false) 
            {
                // Without a selection there is nothing to mirror, so the command ends with an
                // error before asking for points.
                if (Document != null) Document.RaiseActionError("CmdMirror");
                return false;
            }

            gPoint p1, p2; string keep;

            vdSelection selections = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            if (this.IsObjectUser(MirrorLinePoint1))
            {
                this.Prompt("First Point Of Mirror Line:");
                StatusCode ret = Document.ActionUtility.getUserPoint(out p1);

                this.Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("CmdMirror");
                    return false;
                }
            }
            else
                p1 = MirrorLinePoint1 as gPoint;

            if (this.IsObjectUser(MirrorLinePoint2))
            {

                this.Prompt("Second Point Of Mirror Line:");

                // The second point comes from an interactive mirror-preview action anchored at p1;
                // only a gPoint result is accepted, so any other value, such as a typed number, is
                // an error.
                ActionGetTranfromSelection getTransformationAction = new ActionGetTranfromSelection(p1, Document.ActiveLayOut, selections, ActionTransformParameter.Mirror);
                Document.ActionAdd(getTransformationAction);
                StatusCode ret = Document.ActionWaitToFinish(getTransformationAction, true);
                this.Prompt(null);

                if (ret != StatusCode.Success || !(getTransformationAction.Value is gPoint))
                {
                    if (Document != null) Document.RaiseActionError("CmdMirror");
                    return false;
                }
                p2 = (gPoint)getTransformationAction.Value;
            }
            else
                p2 = (MirrorLinePoint2 as gPoint);

            if (this.IsObjectUser(keepSourceObjects))
            {
                this.Prompt("keep Source Objects ? Yes/No");
                // The default answer is "Yes", so the originals are kept unless the user chooses
                // No.
                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");

                keep = Document.ActionUtility.getUserString();
                this.Prompt(null);

                if (keep == null)
                {
                    if (Document != null) Document.RaiseActionError("CmdMirror");
                    return false;
                }
                // The answer is lower-cased with the invariant culture so it can be compared with
                // "yes" below; only the exact word "yes" keeps the originals, so "y" or "Y" from a
                // caller moves them instead.
                keep = (keep as string).ToLower(System.Globalization.CultureInfo.InvariantCulture);
            }
            else
                keep = ((string)keepSourceObjects).ToLower(System.Globalization.CultureInfo.InvariantCulture);

            Matrix transformation = new Matrix();

            transformation.Multiply(Document.World2UserMatrix);

            // The mirror is built by moving p1 to the origin, rotating the line onto the X axis,
            // flipping Y, then undoing the rotation and the move. With p1 (0,0) and p2 (0,1) the
            // angle is π/2: point (1,0) rotates to (0,-1), flips to (0,1) and rotates back to
            // (-1,0), its reflection across the vertical line.
            double AngleOfMirrorLine = Globals.GetAngle(p1, p2);
            transformation.TranslateMatrix(-p1.x, -p1.y, -p1.z);
            transformation.RotateZMatrix(-AngleOfMirrorLine);
            transformation.ScaleMatrix(1, -1, 1);
            transformation.RotateZMatrix(AngleOfMirrorLine);
            transformation.TranslateMatrix(p1);
            transformation.Multiply(Document.User2WorldMatrix);

            // When the originals are kept the box starts empty and only the mirrored copies are
            // added to it; when they are moved, the old area is included so it is repainted.
            Box changedest = new Box();

            if (keep != "yes")
                changedest = selections.GetBoundingBox();

            this.Document.UndoHistory.StoreUndoGroup(true, "MIRROR");
            TimeStart(Document, selections.Count);

            ResolveReferenceObjects resolve = null;
            
            // One resolver serves the whole selection, so all copies made by this mirror are
            // created through the same ResolveReferenceObjects instance.
            resolve = new ResolveReferenceObjects(null, selections, 0);

            foreach (vdFigure figure in selections)
            {
                vdFigure resolvefig = figure;

                if (keep == "yes")
                {
                    // If the resolver already returns a new item for this figure, that item is
                    // mirrored instead of adding another reference for it.
                    resolvefig = resolve.GetNewAddedOfItem(figure);

                    if (resolvefig == null)
                    {
                        resolvefig = resolve.AddReference((vdFigure)figure, false, false);

                        // A figure for which no copy could be added is skipped; it adds nothing to
                        // the redraw box and no TimeUpdateDraw call is made for it.
                        if (resolvefig == null) continue;
                    }
                    resolvefig.Transformby(transformation);
                    
                }
                else
                {
                    // Without keeping, the original figure itself is transformed in place.
                    resolvefig.Transformby(transformation);
                }

                // The redraw box grows with the box of each figure that was mirrored, copy or
                // original.
                changedest.AddBox(resolvefig.BoundingBox);
                TimeUpdateDraw(Document);
            }
            TimeStop(Document);
            this.Document.UndoHistory.StoreUndoGroup(false, "MIRROR");
            this.Document.Invalidate(changedest);
            if (Document != null) Document.RaiseActionEnd("CmdMirror");
            return true;
        }
        #endregion

        #region Rectangular Array

        /// <summary>
        /// Create a rectangular array.
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void ArrayRectangularEx(vdDocument doc)
        {
            // Every argument is null, so the command asks for the selection, both counts and both
            // distances, and lays the copies out row by row.
            vdCommandAction action = new vdCommandAction(doc);
            action.CmdArrayRectangular(null, null, null, null, null);
        }


        /// <summary>
        /// Creates a rectangular array.
        /// </summary>
        /// <param name="SelSet">the selection set</param>
        /// <param name="NumberofRows">the number of rows</param>
        /// <param name="NumberofColumns">the number of columns</param>
        /// <param name="RowsDist">the distance between two rows</param>
        /// <param name="ColumnsDist">the distance between the coulumns</param>
        public bool CmdArrayRectangular(object SelSet, object NumberofRows, object NumberofColumns, object RowsDist, object ColumnsDist) 
        {
            // Uses copy order 1, row by row.
            return CmdArrayRectangular(SelSet, NumberofRows, NumberofColumns, RowsDist, ColumnsDist, 1);
        }
        
        /// <summary>
        /// Creates a rectangular array.
        /// </summary>
        /// <param name="SelSet">the selection set</param>
        /// <param name="NumberofRows">the number of rows</param>
        /// <param name="NumberofColumns">the number of columns</param>
        /// <param name="RowsDist">the distance between two rows</param>
        /// <param name="ColumnsDist">the distance between the coulumns</param>
        /// <param name="copyType">The copy order: 1 row by row, 2 rows in zig-zag, 3 column by column, 4 columns in zig-zag.</param>
        public bool CmdArrayRectangular(object SelSet, object NumberofRows, object NumberofColumns, object RowsDist, object ColumnsDist, int copyType)
        {
            if (Document != null && Document.RaiseActionStart("CmdArrayRectangular")) return false;
            if (this.CmdSelect(SelSet) == false)
            {
                if (Document != null) Document.RaiseActionError("CmdArrayRectangular");
                return false;
            }           
            // r and c are the row and column counts, rd and cd the row and column spacing.
            int r, c; double rd, cd;
            vdSelection selections = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            if (IsObjectUser(NumberofRows))
            {
                Prompt("Number Of Rows:");

                StatusCode ret;
                ret= Document.ActionUtility.getUserInt(out r);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayRectangular");
                    return false;
                }
            }
            else
                r = (int)NumberofRows;

            if (IsObjectUser(NumberofColumns))
            {
                Prompt("Number Of Columns:");

                StatusCode ret = Document.ActionUtility.getUserInt(out c);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayRectangular");
                    return false;
                }
            }
            else
                c = (int)NumberofColumns;

            if (this.IsObjectUser(RowsDist))
            {
                Prompt("Distance Between Rows:");

                // The distance is asked without a reference point; any non-double answer stops the
                // command.
                object ans = Document.ActionUtility.getUserDist(null);

                Prompt(null);
                if (ans == null || !(ans is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayRectangular");
                    return false;
                }
                rd = (double)ans;

            }
            else rd = (double)RowsDist;

            if (this.IsObjectUser(ColumnsDist))
            {
                Prompt("Distance Between Columns:");

                object value = Document.ActionUtility.getUserDist(null);
                Prompt(null);
                if (value == null || !(value is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayRectangular");
                    return false;
                }
                cd = (double)value;

            }
            else
                cd=(double)ColumnsDist;

            // Only the new copies are added to this box, because the originals stay where they
            // are.
            var changed = new Box();

            this.Document.UndoHistory.StoreUndoGroup(true, "ARRAY");
            // Offsets are built in user space on top of the user image of the world origin, then
            // mapped back to world. If the user origin lies at world (10,0,0), baseUserPoint is
            // (-10,0,0); a column offset (5,0,0) becomes (-5,0,0) and maps back to world (5,0,0),
            // so the move is the offset itself without the user-origin shift.
            var baseUserPoint = this.Document.World2UserMatrix.Transform(new gPoint());

            // The progress total is counted as selections × rows × columns.
            TimeStart(Document, selections.Count * r * c);
            // A copyType other than 1 to 4 creates nothing, yet the undo group is still opened and
            // closed and the method returns true.
            switch (copyType)
            {
                case (1):
                    // Rows go along user Y spaced by rd and columns along user X spaced by cd.
                    // Cell (0,0) holds the originals and is skipped, so r=2, c=3 gives five
                    // copies: (cd,0), (2cd,0), (0,rd), (cd,rd), (2cd,rd). A count of zero or less
                    // creates nothing.
                    for (int i = 0; i < r; i++)
                    for (int j = 0; j < c; j++)
                    {
                        if (!((i == 0) && (j == 0)))
                        {
                            Matrix m = new Matrix();

                            gPoint off = new gPoint(j * cd, i * rd, 0) + baseUserPoint;
                            off = this.Document.User2WorldMatrix.Transform(off);
                            m.TranslateMatrix(off);

                            // A new resolver is made for each cell so every cell gets its own set
                            // of copies, each translated from the originals' position by that
                            // cell's offset.
                            var resolve = new ResolveReferenceObjects(null, selections, 0);
                            foreach (vdFigure md in selections)
                            {
                                vdFigure refmd = resolve.GetNewAddedOfItem(md);
                                if (refmd == null)
                                    refmd = resolve.AddReference(md, false, false);

                                if (refmd != null)
                                {
                                    refmd.Transformby(m);
                                    changed.AddBox(refmd.BoundingBox);
                                    TimeUpdateDraw(Document);
                                }
                            }
                        }
                    }
                    break;
                case (2):
                    // Zig-zag order: even rows run left to right and odd rows right to left. For
                    // r=2, c=3 the copies come in the order (1,0), (2,0), then (2,1), (1,1),
                    // (0,1).
                    for (int i = 0; i < r; i++)
                    {
                        int jmax = c;
                        int jmin = 0;

                        // jmin is the moving column index and jmax the column at which this row
                        // ends.
                        if (i % 2 == 0)
                        {
                            jmin = 0;
                            jmax = c - 1;

                        }
                        else
                        {
                            jmin = c - 1;
                            jmax = 0;

                        }
                        for (; ;)
                        {
                            // Cell (0,0) is the originals' own place and is skipped by stepping on
                            // without copying; with c=1 this ends row 0 at once.
                            if ((i == 0) && (jmin == 0))
                            {
                                jmin++;
                                if (jmin > jmax) break;
                            }
                            else
                            {
                                Matrix m = new Matrix();

                                gPoint off = new gPoint(jmin * cd, i * rd, 0) + baseUserPoint;
                                off = this.Document.User2WorldMatrix.Transform(off);
                                m.TranslateMatrix(off);

                                // As in row-by-row order, each cell gets a fresh resolver and its
                                // own copies.
                                var resolve = new ResolveReferenceObjects(null, selections, 0);
                                foreach (vdFigure md in selections)
                                {
                                    vdFigure refmd = resolve.GetNewAddedOfItem(md);
                                    if (refmd == null)
                                        refmd = resolve.AddReference(md, false, false);

                                    if (refmd != null)
                                    {
                                        refmd.Transformby(m);
                                        changed.AddBox(refmd.BoundingBox);
                                        TimeUpdateDraw(Document);
                                    }
                                }

                                // Steps toward the row's end in the row's direction; the loop ends
                                // once the index passes jmax.
                                if (i % 2 == 0)
                                {
                                    jmin++;
                                    if (jmin > jmax) break;
                                }
                                else
                                {
                                    jmin--;
                                    if (jmin < jmax) break;
                                }
                            }
                        }
                    }
                    break;
                case (3):

                    // Same cells as row-by-row order, only visited column by column: for r=2, c=3
                    // the order is (0,1), (1,0), (1,1), (2,0), (2,1) as (column,row).
                    for (int j = 0; j < c; j++)
                    for (int i = 0; i < r; i++)
                    {
                        if (!((i == 0) && (j == 0)))
                        {
                            Matrix m = new Matrix();

                            gPoint off = new gPoint(j * cd, i * rd, 0) + baseUserPoint;
                            off = this.Document.User2WorldMatrix.Transform(off);
                            m.TranslateMatrix(off);

                            var resolve = new ResolveReferenceObjects(null, selections, 0);
                            foreach (vdFigure md in selections)
                            {
                                var refmd = resolve.GetNewAddedOfItem(md);
                                if (refmd == null)
                                    refmd = resolve.AddReference(md, false, false);

                                if (refmd != null)
                                {
                                    refmd.Transformby(m);
                                    changed.AddBox(refmd.BoundingBox);
                                    TimeUpdateDraw(Document);
                                }
                            }
                        }
                    }
                    break;
                case (4):
                    // Column zig-zag: even columns run upward through the rows and odd columns
                    // downward, with the originals' cell (0,0) skipped at the start.
                    for (int j = 0; j < c; j++)
                    {
                        int imax = r;
                        int imin = 0;

                        if (j % 2 == 0)
                        {
                            imin = 0;
                            imax = r - 1;

                        }
                        else
                        {
                            imin = r - 1;
                            imax = 0;

                        }
                        for (; ;)
                        {
                            // At the first column's row 0 the originals already stand, so the
                            // index moves on without copying.
                            if ((j == 0) && (imin == 0))
                            {
                                imin++;
                                if (imin > imax) break;
                            }
                            else
                            {
                                Matrix m = new Matrix();

                                gPoint off = new gPoint(j * cd, imin * rd, 0) + baseUserPoint;
                                off = this.Document.User2WorldMatrix.Transform(off);
                                m.TranslateMatrix(off);

                                var resolve = new ResolveReferenceObjects(null, selections, 0);
                                foreach (vdFigure md in selections)
                                {
                                    vdFigure refmd = resolve.GetNewAddedOfItem(md);
                                    if (refmd == null)
                                        refmd = resolve.AddReference(md, false, false);

                                    if (refmd != null)
                                    {
                                        refmd.Transformby(m);
                                        changed.AddBox(refmd.BoundingBox);
                                        TimeUpdateDraw(Document);
                                    }
                                }

                                // Steps along the column in its direction and ends the column once
                                // imin passes imax.
                                if (j % 2 == 0)
                                {
                                    imin++;
                                    if (imin > imax) break;
                                }
                                else
                                {
                                    imin--;
                                    if (imin < imax) break;
                                }
                            }
                        }
                    }
                    break;
            }
            TimeStop(Document);
            this.Document.UndoHistory.StoreUndoGroup(false, "ARRAY");
            // Redraws only the area covered by the new copies.
            this.Document.Invalidate(changed);
            if (Document != null) Document.RaiseActionEnd("CmdArrayRectangular");
            return true;
        }
        #endregion

        #region Polar Array

        /// <summary>
        /// Create a polar array.
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void ArrayPolarEx(vdDocument doc)
        {
            // Every argument is null, so the command asks for the selection, centre, item count,
            // fill angle and the rotate option.
            vdCommandAction action = new vdCommandAction(doc);
            action.CmdArrayPolar(null, null, null, null, null);
        }

        /// <summary>
        /// Create a polar array.
        /// </summary>
        /// <param name="SelSet">the selection set</param>
        /// <param name="CenterPoint">the center point of array</param>
        /// <param name="NumOfItems">the number of items</param>
        /// <param name="FillAngle">the angle to fill (+ anti-clockwise, - clockwise)</param>
        /// <param name="RotateObjects">Rotate Objects [Yes/No]</param>
        public bool CmdArrayPolar(object SelSet, object CenterPoint, object NumOfItems, object FillAngle, object RotateObjects)
        {
            if (Document != null && Document.RaiseActionStart("CmdArrayPolar")) return false;
            if (this.CmdSelect(SelSet) == false)
            {
                if (Document != null) Document.RaiseActionError("CmdArrayPolar");
                return false;
            }

            gPoint center;
            int items;
            double fillangle;
            string rotate;

            vdSelection selections = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            if (IsObjectUser(CenterPoint))
            {
                Prompt("Center Of The Array:");

                StatusCode ret=Document.ActionUtility.getUserPoint(out center);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayPolar");
                    return false;
                }
            }
            else
                center = CenterPoint as gPoint;

            if (this.IsObjectUser(NumOfItems))
            {
                Prompt("Number Of Items In The Array:");
                StatusCode ret = Document.ActionUtility.getUserInt(out items);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayPolar");
                    return false;
                }
            }
            else
                items = (int)NumOfItems;

            if (IsObjectUser(FillAngle))
            {
                Prompt("Angle To Fill (+=ccw, -=cw):");

                // The fill angle is asked with the centre as reference; any non-double result
                // cancels the command.
                object ang = Document.ActionUtility.getUserAngle(center);

                Prompt(null);
                if (!(ang is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayPolar");
                    return false;
                }
                fillangle = (double) (ang);

            }
            else
                fillangle = (double)FillAngle;

            if (this.IsObjectUser(RotateObjects))
            {
                Prompt("Rotate Objects [Yes/No] <Y>:");
                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");

                rotate = Document.ActionUtility.getUserString();

                Prompt(null);
                // An empty answer is treated like a cancelled one.
                if (rotate == null || rotate == "")
                {
                    if (Document != null) Document.RaiseActionError("CmdArrayPolar");
                    return false;
                }
            }
            else
                rotate = (string)RotateObjects;

            var changed = new Box();

            this.Document.UndoHistory.StoreUndoGroup(true, "ARRAY");

            var selbox = selections.GetBoundingBox();
            // The middle of the selection's bounding box, in user coordinates, is the pivot used
            // to cancel the rotation when objects are not to be rotated.
            var centerofselection = Document.World2UserMatrix.Transform(selbox.MidPoint);
            var baseCenter = new gPoint(center);
            var fullfill = fillangle;

            TimeStart(Document, selections.Count * items);
            // A full turn would put the last copy back on the originals, so it is dropped. With 4
            // items and 2π the step is π/2 and 3 copies land at 90°, 180° and 270°; with 4 items
            // and π the step is π/4 and 4 copies land at 45° through 180°, besides the originals.
            int copies = (Math.Abs(Math.Abs(fullfill) - 2 * Math.PI) < 1e-9) ? items - 1 : items;
            for (int i = 0; i < copies; i++)
            {
                Matrix m = new Matrix();
                m.Multiply(Document.World2UserMatrix);
                // Without rotation, each copy is first turned back about the selection's own
                // centre by its step angle, so the rotation about the array centre then only moves
                // it along the arc. A selection centred at (10,0) with a 90° step lands at (0,10)
                // with its orientation unchanged.
                if (string.Compare(rotate, "No", true) == 0 ||
                    string.Compare(rotate, "N", true) == 0)
                {
                    m.TranslateMatrix(centerofselection * -1);
                    m.RotateZMatrix(-((i + 1) * (fullfill / items)));
                    m.TranslateMatrix(centerofselection);
                }

                m.TranslateMatrix(baseCenter * -1);
                // Copy i is turned by (i+1) steps of fillangle/items about the array centre, so
                // the first copy is already one step away from the originals.
                m.RotateZMatrix((i + 1) * (fullfill / items));
                m.TranslateMatrix(baseCenter);
                m.Multiply(Document.User2WorldMatrix);

                // A fresh resolver for each copy gives every position its own set of new figures.
                var resolve = new ResolveReferenceObjects(null, selections, 0);
                foreach (vdFigure md in selections)
                {
                    vdFigure refmd = resolve.GetNewAddedOfItem(md);
                    if (refmd == null)
                        refmd = resolve.AddReference(md, false, false);

                    if (refmd != null)
                    {
                        refmd.Transformby(m);
                        changed.AddBox(refmd.BoundingBox);
                        TimeUpdateDraw(Document);
                    }
                }
            }
            TimeStop(Document);
            this.Document.UndoHistory.StoreUndoGroup(false, "ARRAY");
            this.Document.Invalidate(changed);
            if (Document != null) Document.RaiseActionEnd("CmdArrayPolar");
            return true;
        }
        #endregion

        #region Box 3d

        /// <summary>
        /// Create a Box 3d .
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void Box3dEx(vdDocument doc)
        {
            // Every argument is null, so the command asks for the point, the three sizes and the
            // rotation.
            vdCommandAction action = new vdCommandAction(doc);
            action.CmdBox3d(null, null, null, null, null);
        }

        /// <summary>
        /// Create a 3d box.
        /// </summary>
        /// <param name="InsertionPoint">Insertion Point</param>
        /// <param name="Length">Length of X axis</param>
        /// <param name="Width">Length of Y axis</param>
        /// <param name="Height">Length of Z axis</param>
        /// <param name="RotationAngle">Angle of rotation: angle between x axis and X' axis  </param>
        public bool CmdBox3d(object InsertionPoint, object Length, object Width, object Height, object RotationAngle)
        {
            if (Document != null && Document.RaiseActionStart("CmdBox3d")) return false;

            gPoint InsPoint;
            double Lwidth = 0, LhWidth = 0, Lheight = 0, LRotAngle = 0;

            if (IsObjectUser(InsertionPoint))
            {
                Prompt("Insertion Point:");
                StatusCode ret = Document.ActionUtility.getUserPoint(out InsPoint);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("CmdBox3d");
                    return false;
                }

            }
            else
                InsPoint = InsertionPoint as gPoint;

            if (IsObjectUser(Length))
            {
                Prompt("Length:");
                // The length is measured from the insertion point; any non-double result cancels
                // the command.
                object Ans = Document.ActionUtility.getUserDist(InsPoint);

                Prompt(null);

                if (!(Ans is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdBox3d");
                    return false;
                }

                Lwidth = (double) Ans;
            }
            else if (Length is double)
                Lwidth = (double) Length;
            else Lwidth = double.Parse(Length.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());

            if (IsObjectUser(Width))
            {
                Prompt("Width:");
                var Ans = Document.ActionUtility.getUserDist(InsPoint);

                Prompt(null);

                if (!(Ans is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdBox3d");
                    return false;
                }

                LhWidth = (double)(Ans);
            }
            else if (Width is double)
                LhWidth = (double) Width;
            else LhWidth = double.Parse(Width.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());

            if (IsObjectUser(Height))
            {
                Prompt("Height:");
                var Ans = Document.ActionUtility.getUserDist(InsPoint);

                Prompt(null);

                if (!(Ans is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdBox3d");
                    return false;
                }

                Lheight = (double)(Ans);
            }
            else if (Height is double)
                Lheight = (double) Height;
            else Lheight = double.Parse(Height.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());

            if (IsObjectUser(RotationAngle))
            {
                Prompt("Rotation:");
                var Ans = Document.ActionUtility.getUserAngle(InsPoint);
                Prompt(null);

                if (!(Ans is double))
                {
                    if (Document != null) Document.RaiseActionError("CmdBox3d");
                    return false;
                }

                // The rotation answer must be a double; how it is applied is left to CreateBox.
                LRotAngle = (double)(Ans);
            }
            else if (RotationAngle is double)
                LRotAngle = (double) RotationAngle;
            else LRotAngle = double.Parse(RotationAngle.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());

            vdPolyface pface = new vdPolyface();
            // Undo recording is switched off while the polyface is set up, built and moved to
            // world space; PopEnable restores the previous state before the entity is added to the
            // layout.
            Document.UndoHistory.PushEnable(false);
            pface.SetUnRegisterDocument(Document);
            pface.InitializeProperties();
            pface.setDocumentDefaults();

            // The box is built around the user-space insertion point with the given sizes and
            // rotation, then mapped to world space by the user-to-world matrix.
            pface.CreateBox(InsPoint, Lwidth, LhWidth, Lheight, LRotAngle);

            Matrix Unit2World = new Matrix();
            Unit2World.Multiply(Document.User2WorldMatrix);
            pface.Transformby(Unit2World);
            Document.UndoHistory.PopEnable();

            // The new entity is added to the action layout and drawn directly; no Invalidate call
            // is made here.
            Document.ActionLayout.Entities.AddItem(pface);
            Document.ActionDrawFigure(pface);
            if (Document != null) Document.RaiseActionEnd("CmdBox3d");
            return true;
        }
        #endregion

        #region Mesh3d

        /// <summary>
        /// Create Mesh 3d.
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void Mesh3dEx(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            // All three arguments are null, so the command asks for both sizes and then every
            // vertex.
            action.Cmd3DMesh(null, null, null);
        }

        /// <summary>
        /// Create a 3d Surface Mesh.
        /// </summary>
        /// <param name="Msize">The number of vertices in the M-direction.</param>
        /// <param name="Nsize">The number of vertices in the N-direction.</param>
        /// <param name="VertexList">vertices list</param>
        /// <returns>succeeded</returns>
        public bool Cmd3DMesh(object Msize, object Nsize, object VertexList)
        {
            if (Document != null && Document.RaiseActionStart("Cmd3DMesh")) return false;

            int M, N;

            if (IsObjectUser(Msize))
            {
                Prompt("M Size >=2:");

                StatusCode ret = Document.ActionUtility.getUserInt(out M);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("Cmd3DMesh");
                    return false;
                }
            }
            else
                M = int.Parse(Msize.ToString(), NumberStyles.Integer, MiviTro.Serialize.Activator.GetNumberFormat());

            if (IsObjectUser(Nsize))
            {
                Prompt("N Size >=2:");

                StatusCode ret = Document.ActionUtility.getUserInt(out N);
                Prompt(null);
                if (ret != StatusCode.Success)
                {
                    if (Document != null) Document.RaiseActionError("Cmd3DMesh");
                    return false;
                }
            }
            else
                N = int.Parse(Nsize.ToString(), NumberStyles.Integer, MiviTro.Serialize.Activator.GetNumberFormat());

            gPoints Vertices; 

            if (IsObjectUser(VertexList))
            {
                Vertices = new gPoints();
                // Vertices are asked row-major, M rows of N points, so vertex [i,j] ends up at
                // list position i*N+j; the prompt shows each [i,j] pair.
                for (int i = 0; i < M; i++)
                for (int j = 0; j < N; j++)
                {
                    Prompt(GlobalizedDictionary.Dictionary["Point"] + "[" + i + "," + j + "]:");

                    gPoint VertNew;
                    StatusCode ret = Document.ActionUtility.getUserPoint(out VertNew);
                    Prompt(null);
                    if (ret != StatusCode.Success)
                    {
                        if (Document != null) Document.RaiseActionError("Cmd3DMesh");
                        return false;
                    }

                    Vertices.Add(VertNew);
                }
            }
            else
                Vertices = VertexList as gPoints;

            Int32Array facelist = new Int32Array();

            // Face indices are one-based: st starts at 1 for vertex [0,0] and always equals
            // i*N+j+1 for the cell's lower corner.
            int st = 1;

            for (int i = 0; i < M - 1; i++)
            {
                for (int j = 0; j < N - 1; j++)
                {
                    // Each quad lists its corners [i,j], [i,j+1], [i+1,j+1], [i+1,j] and ends with
                    // -1. For M=2, N=3 the faces are 1,2,5,4,-1 and 2,3,6,5,-1.
                    facelist.AddItem(st);
                    facelist.AddItem(st + 1);
                    facelist.AddItem(st + N + 1);
                    facelist.AddItem(st + N);
                    facelist.AddItem(-1);
                    st++;
                }
                // The extra step skips the row's last vertex, which starts no cell, so the next
                // row begins at index (i+1)*N+1. Sizes below 2 leave the face list empty.
                st++;
            }

            vdPolyface pface = new vdPolyface();
            // As for the box, undo is off while the polyface is filled and moved from user to
            // world coordinates, and only the addition to the layout comes after PopEnable.
            Document.UndoHistory.PushEnable(false);
            pface.SetUnRegisterDocument(Document);
            pface.InitializeProperties();
            pface.setDocumentDefaults();

            pface.VertexList = Vertices;
            pface.FaceList = facelist;
            pface.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();

            Document.ActionLayout.Entities.AddItem(pface);
            Document.ActionDrawFigure(pface);
            if (Document != null) Document.RaiseActionEnd("Cmd3DMesh");
            return true;
        }
        #endregion

        #region Purge

        /// <summary>
        /// Purge the unused items of the document.
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void Purge(vdDocument doc)
        {
            // All purging is done by the document's own Purge method.
            doc.Purge();
        }
        #endregion

        #region Change Order

        /// <summary>
        /// Change order.
        /// </summary>
        /// <param name="doc">the document to act.</param>
        public static void ChangeOrderEx(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            // Null for both arguments, the same pattern as the other Ex helpers.
            action.CmdChangeOrder(null, null);
        }

        #endregion
    }
}

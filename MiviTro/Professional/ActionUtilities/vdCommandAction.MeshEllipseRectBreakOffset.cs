/*
 * Adds interactive drawing commands to the command action: changing draw order, converting figures
 * or polylines to meshes, creating 3D faces, ellipses and rectangles, breaking and offsetting
 * curves, setting a look-at view, and starting a drag-and-drop of a selection. Most commands
 * follow one flow: raise an action-start event and stop with false when it returns true, then for
 * each argument either prompt the user when IsObjectUser says so or cast the supplied value. New
 * figures are set up while undo recording is paused, moved from user to world coordinates, added
 * to the ActionLayout entities and drawn. Success raises an action-end event, and failures jump to
 * labelError, which raises an action-error event. The static Ex helpers build a command action for
 * a document and call the matching command with null for every argument, and the offset distance
 * is kept in Document.OffsetDistance between calls.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Collections.Generic;

using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Professional;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Utilities;

using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
    {
        #region Commands
        /// <summary>
        /// Moves one figure to the back or front of its owning vdEntities collection. The figure
        /// and the direction can each be passed in or asked from the user, and a true ToBack sends
        /// the figure back. Returns true only when the figure has a vdEntities owner and ToBack is
        /// either asked for or a bool.
        /// </summary>
        public bool CmdChangeOrder(object entity, object ToBack)
        {
            // When RaiseActionStart returns true the command stops at once, with no end or error
            // event raised.
            if (Document != null)
                if (Document.RaiseActionStart("CmdChangeOrder")) return false;
            vdFigure fig = null;
            bool changeOrderToBack = false;

            if (IsObjectUser(entity))
            {
                Document.Prompt("Select entity to change order");

                gPoint piclPnt;
                Document.ActionUtility.getUserEntity(out fig, out piclPnt);
                Document.Prompt(null);
            }
            else if (entity is vdFigure)
            {
                fig = entity as vdFigure;
            }
            if (fig != null)
            {
                // Reordering works only inside a vdEntities owner; with no figure, or any other
                // kind of owner, control falls through to the error event.
                vdEntities ents = fig.Owner as vdEntities;
                if (ents != null)
                {
                    if (IsObjectUser(ToBack))
                    {
                        Document.Prompt("SendTo  Back or Front <Front>:");
                        // Front is the default, and only an answer equal to Back selects back, so
                        // any other answer sends the figure to the front.
                        Document.ActionUtility.SetAcceptedStringValues(new string[] { "Back;B;b", "Front;F;f" }, "Front");
                        changeOrderToBack = (Document.ActionUtility.getUserString() == "Back");
                        Document.Prompt(null);
                    }
                    else if (ToBack is bool)
                    {
                        changeOrderToBack = (bool)ToBack;
                    }
                    else
                    {
                        // A ToBack that is neither a user request nor a bool aborts with the error
                        // event.
                        goto labelError;
                    }
                    ents.ChangeOrder(fig, changeOrderToBack);
                    fig.Invalidate();
                    if (Document != null) Document.RaiseActionEnd("CmdChangeOrder");
                    return true;
                }
            }
        labelError:
            if (Document != null) Document.RaiseActionError("CmdChangeOrder");
            return false;
        }

        /// <summary>
        /// Runs the object-to-mesh command with a null selection argument.
        /// </summary>
        public static void ObjectToMeshEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdObjectToMesh(null);
        }
        /// <summary>
        /// Replaces each selected figure that implements IvdToMesh with the polyface returned by
        /// ToMesh(0), inside one ObjectToMesh undo group. The selection is resolved by CmdSelect
        /// and then read back under the name used below. A failed selection raises the error event
        /// and returns false.
        /// </summary>
        public bool CmdObjectToMesh(object SelSet)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdObjectToMesh")) return false;
            if (!CmdSelect(SelSet))
            {
                if (Document != null) Document.RaiseActionError("CmdObjectToMesh");
                return false;
            }
            // After CmdSelect succeeds, the figures to process are read from the selection stored
            // under this name.
            vdSelection selSet = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            Document.UndoHistory.StoreUndoGroup(true, "ObjectToMesh");
            foreach (vdFigure fig in selSet)
            {
                IvdToMesh meshFigure = fig as IvdToMesh;
                if (meshFigure != null)
                {
                    // A figure whose ToMesh returns null is left unchanged.
                    vdFigures.vdPolyface newFig = meshFigure.ToMesh(0);
                    if (newFig != null)
                    {
                        // A figure whose owner is not an IvdObjectCollection is also left
                        // unchanged, even when a mesh was produced.
                        var objectContainer = fig.Owner as IvdObjectCollection;
                        if (objectContainer != null)
                        {
                            // The original is flagged Deleted rather than removed, and the mesh is
                            // added to the same owner, both inside the open undo group.
                            fig.Deleted = true;
                            objectContainer.AddItem(newFig);
                        }
                    }
                }
            }
            // Closes the group opened above. It is closed even when no figure was converted, and
            // the command still reports success.
            Document.UndoHistory.StoreUndoGroup(false, "ObjectToMesh");
            if (Document != null) Document.RaiseActionEnd("CmdObjectToMesh");
            return true;
        }
        /// <summary>
        /// Runs the polyline-to-mesh command, passing null for the polyline, thickness and
        /// edge-visibility arguments.
        /// </summary>
        public static void PlineToMeshEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdPlineToMesh(null, null, null);
        }
        /// <summary>
        /// Gives a polyline thickness as a polyface. The polyline is sampled and passed as a single
        /// run to ConvertToMesh with the chosen thickness. The resulting vertices and faces are
        /// copied into a new vdPolyface, which is transformed by the polyline's ECSMatrix and takes
        /// the polyline's properties.
        /// </summary>
        public bool CmdPlineToMesh(object PlineEntity, object Thickness, object EdgeVisibility)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdPlineToMesh")) return false;
            gPoint ptOnEntity = null;
            vdFigures.vdPolyline polygon;
            double plineWidth;
            string Visibility;
            bool Edgevis;
            gPoints samplePoints;


            if (IsObjectUser(PlineEntity))
            {
                Prompt("Polyline To Mesh:");
                vdFigure resFig;
                // EnableAll is passed as the lock-layer method for this pick, and only a
                // vdPolyline result is accepted.
                StatusCode res = Document.ActionUtility.getUserEntity(out resFig, out ptOnEntity,vdDocument.LockLayerMethodEnum.EnableAll);
                Prompt(null);
                if (res == StatusCode.Success && resFig is vdFigures.vdPolyline)
                    polygon = (vdFigures.vdPolyline)resFig;
                else goto labelError;
            }
            else if (PlineEntity is vdFigures.vdPolyline)
            {
                polygon = PlineEntity as vdFigures.vdPolyline;
            }
            else goto labelError;
            if (IsObjectUser(Thickness))
            {
                Prompt("Thickness:");
                object result = Document.ActionUtility.getUserDist(null);
                Prompt(null);
                if (result is double)
                    plineWidth = (double)result;
                else
                    goto labelError;
            }
            else
            {
                // A thickness that was not asked for is unboxed directly, so the caller must pass
                // a boxed double.
                plineWidth = (double)Thickness;
            }
            if (IsObjectUser(EdgeVisibility))
            {
                Prompt("Keep Bottom and Top Edges Invisible [Yes,No] <Y>:");
                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");
                Visibility = Document.ActionUtility.getUserString();
                Prompt(null);
                // An empty or null answer aborts with the error event.
                if (Visibility == "" || Visibility == null) goto labelError;
            }
            else
            {
                Visibility = (string)EdgeVisibility;
            }

            // Yes or y, in any letter case, keeps the bottom and top edges invisible by passing
            // false as edge visibility, and any other text makes them visible. For example, "YES"
            // gives Edgevis false and "n" gives true.
            if (String.Compare(Visibility, "Yes", true) == 0 || String.Compare(Visibility, "y", true) == 0)
                Edgevis = false;
            else
                Edgevis = true;
            samplePoints = polygon.GetSamplePoints(0, 0.0);

            // ConvertToMesh takes a list of point runs, and here the whole polyline forms the one
            // run.
            vdArray<gPoints> brokenPolyline = new vdArray<gPoints>();
            brokenPolyline.AddItem(samplePoints);
            var polyFaces = MiviTro.Geometry.Globals.ConvertToMesh(brokenPolyline, plineWidth, true, Edgevis);

            // A null result from ConvertToMesh ends in the error event.
            if (polyFaces != null)
            {
                vdFigures.vdPolyface NewFace = new vdFigures.vdPolyface();
                // PushEnable(false) and PopEnable bracket only the setup of the face, so recording
                // is back on before the face is added to the layout.
                Document.UndoHistory.PushEnable(false);
                NewFace.SetUnRegisterDocument(Document);
                NewFace.InitializeProperties();
                NewFace.setDocumentDefaults();
                foreach (Vertex vx in polyFaces.vertices)
                    NewFace.VertexList.Add(vx.VertexPoint);
                NewFace.FaceList.AddRange(polyFaces.facelist);
                NewFace.ClearVerticies();
                // The mesh is built from the polyline's sample points and is then placed through
                // the polyline's ECSMatrix.
                NewFace.Transformby(polygon.ECSMatrix);
                NewFace.MatchProperties(polygon, null);
                Document.UndoHistory.PopEnable();
                Document.ActionLayout.Entities.AddItem(NewFace);
                Document.ActionDrawFigure(NewFace);
                if (Document != null) Document.RaiseActionEnd("CmdPlineToMesh");
                return true;
            }
        labelError:
            if (Document != null) Document.RaiseActionError("CmdPlineToMesh");
            return false;
        }

        /// <summary>
        /// Runs the 3D face command with a null vertex argument.
        /// </summary>
        public static void Face3dEx(vdDocument doc)
        {
            new vdCommandAction(doc).Cmd3dFace(null);
        }
        /// <summary>
        /// Creates a four-vertex vd3DFace. When run interactively it asks for two points, then
        /// points 3 and 4, each through an Action3dFace action that receives the points chosen so
        /// far. A gPoints argument of three points repeats the third as the fourth, giving a
        /// triangle, and four points are used as given. Any other count returns false without
        /// raising the error event. Points are in user coordinates and are moved to world
        /// coordinates.
        /// </summary>
        public bool Cmd3dFace(object VertexArray)
        {
            if (Document != null)
                if (Document.RaiseActionStart("Cmd3dFace")) return false;
            gPoint[] vertexes = new gPoint[4];
            if (IsObjectUser(VertexArray))
            {
                Prompt("Point1:");
                gPoint Pnt2;
                StatusCode res = Document.ActionUtility.getUserPoint(out Pnt2);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
                vertexes[0] = Pnt2;
                Prompt("Point2:");
                res = Document.ActionUtility.getUserRefPoint(vertexes[0], out Pnt2);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
                vertexes[1] = Pnt2;
                // i is the 1-based point number and fills vertexes[i - 1], so i = 3 fills index 2
                // and i = 4 fills index 3. At i = 3 the action still receives null for the third
                // and fourth vertices.
                for (int i = 3; i <= 4; i++)
                {
                    Prompt(GlobalizedDictionary.Dictionary["Point"] + i.ToString() + ":");
                    CommandActions.Action3dFace vertAction = new MiviTro.Professional.CommandActions.Action3dFace(vertexes[0], vertexes[1], vertexes[2], vertexes[3], i, Document.ActiveLayOut);
                    Document.ActionAdd(vertAction);
                    res = Document.ActionWaitToFinish(vertAction, true);
                    Prompt(null);
                    if (res != StatusCode.Success) goto labelError;
                    // Value is cast with as, so a non-point result stores null for that vertex.
                    vertexes[i - 1] = vertAction.Value as gPoint;
                }
            }
            else
            {
                gPoints pntList = VertexArray as gPoints;
                if (pntList.Count == 3)
                {
                    vertexes[0] = pntList[0];
                    vertexes[1] = pntList[1];
                    vertexes[2] = pntList[2];
                    vertexes[3] = pntList[2];
                }
                else if (pntList.Count == 4)
                {
                    vertexes[0] = pntList[0];
                    vertexes[1] = pntList[1];
                    vertexes[2] = pntList[2];
                    vertexes[3] = pntList[3];
                }
                else
                    return false;
            }
            MiviTro.Professional.vdFigures.vd3DFace NewFace = new MiviTro.Professional.vdFigures.vd3DFace();
            Document.UndoHistory.PushEnable(false);
            NewFace.SetUnRegisterDocument(Document);
            NewFace.InitializeProperties();
            NewFace.setDocumentDefaults();
            NewFace.VertexList = new gPoints();
            NewFace.VertexList.Add(vertexes[0]);
            NewFace.VertexList.Add(vertexes[1]);
            NewFace.VertexList.Add(vertexes[2]);
            NewFace.VertexList.Add(vertexes[3]);
            // The vertices were given in user coordinates, and User2WorldMatrix moves the face
            // into world coordinates.
            NewFace.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();
            Document.ActionLayout.Entities.AddItem(NewFace);
            Document.ActionDrawFigure(NewFace);
            if (Document != null) Document.RaiseActionEnd("Cmd3dFace");
            return true;
        labelError:
            if (Document != null) Document.RaiseActionError("Cmd3dFace");
            return false;

        }

        /// <summary>
        /// Runs the ellipse command with null for the center, the first axis point and the second
        /// axis length.
        /// </summary>
        public static void EllipseEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdEllipse(null, null, null);
        }
        /// <summary>
        /// Creates a vdEllipse from a center, a point that ends the first axis, and a length for
        /// the other axis. The major angle and major length come from the center-to-point vector,
        /// and the third input becomes the minor length unchanged.
        /// </summary>
        public bool CmdEllipse(object CenterPoint, object Axis1Pos, object Axis2Len)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdEllipse")) return false;
            gPoint cPoint;

            if (IsObjectUser(CenterPoint))
            {
                Prompt("Center Point:");
                StatusCode res = Document.ActionUtility.getUserPoint(out cPoint);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
            }
            else
                cPoint = CenterPoint as gPoint;

            gPoint Pnt2;
            if (IsObjectUser(Axis1Pos))
            {
                Prompt("First Axis End Point:");
                StatusCode res = Document.ActionUtility.getUserRefPoint(cPoint, out Pnt2);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
            }
            else
                Pnt2 = Axis1Pos as gPoint;
            double dist2d;
            if (IsObjectUser(Axis2Len))
            {
                Prompt("Second Axis Distance:");
                // ActionEllipse gets the center and the first axis point, and its Value holds the
                // picked second-axis distance.
                CommandActions.ActionEllipse CircAct = new MiviTro.Professional.CommandActions.ActionEllipse(cPoint, Pnt2, Document.ActiveLayOut);
                Document.ActionAdd(CircAct);
                StatusCode res = Document.ActionWaitToFinish(CircAct, true);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
                // Value is unboxed, so the action must finish with a boxed double.
                dist2d = (double)CircAct.Value;
            }
            else
                dist2d = (double)Axis2Len;
            MiviTro.Professional.vdFigures.vdEllipse newEllipse = new MiviTro.Professional.vdFigures.vdEllipse();
            Document.UndoHistory.PushEnable(false);
            newEllipse.SetUnRegisterDocument(Document);
            newEllipse.InitializeProperties();
            newEllipse.setDocumentDefaults();
            newEllipse.Center = cPoint;
            // Example: center (0,0,0) and axis end (3,4,0) give a major length of 5 along the
            // direction of (3,4).
            newEllipse.MajorAngle = Globals.GetAngle(cPoint, Pnt2);
            newEllipse.MajorLength = gPoint.Distance3D(cPoint, Pnt2);
            newEllipse.MinorLength = dist2d;
            // Center and axis point are user coordinates, so the finished ellipse is moved to
            // world coordinates.
            newEllipse.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();
            Document.ActionLayout.Entities.AddItem(newEllipse);
            Document.ActionDrawFigure(newEllipse);
            if (Document != null) Document.RaiseActionEnd("CmdEllipse");
            return true;
        labelError:
            if (Document != null) Document.RaiseActionError("CmdEllipse");
            return false;
        }

        /// <summary>
        /// Runs the rectangle command with null for both points.
        /// </summary>
        public static void RectEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdRect(null, null);
        }
        /// <summary>
        /// Creates a vdRect from an insertion point plus width, height and rotation. The second
        /// input can be an interactive ActionRect pick, the Dimension keyword (which asks for
        /// length and height and then rotates through CmdRotate), a gPoint, or a
        /// vdArray&lt;double&gt; holding length, height and direction.
        /// </summary>
        public bool CmdRect(object Point1, object Point2)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdRect")) return false;
            gPoint fPoint;
            gPoint spoint;
            double direction = 0.0;
            double Length = 0.0;
            double Heig = 0.0;
            if (IsObjectUser(Point1))
            {
                Prompt("First Point:");
                StatusCode res = Document.ActionUtility.getUserPoint(out fPoint);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
            }
            else
                fPoint = Point1 as gPoint;
            bool Dimen = false;
            if (IsObjectUser(Point2))
            {
                vdFigures.vdLine fakeLine = new MiviTro.Professional.vdFigures.vdLine();
                fakeLine.SetUnRegisterDocument(Document);
                fakeLine.setDocumentDefaults();
                Prompt("Specify Second Point or [(D)imension]:");
                // Dimension is the only keyword offered, and the check below expects the string
                // Dimension rather than a point.
                Document.ActionUtility.SetAcceptedStringValues(new String[] { "Dimension;D;d" }, null);
                object result = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionRect(fPoint, Document.ActionLayout, null));
                Prompt(null);
                // A result that is not a Vector becomes null here and is then checked for the
                // keyword.
                Vector refPnt = result as Vector;
                if (refPnt == (gPoint)null)
                {
                    if (!(result is string) || (string)result != "Dimension")
                        goto labelError;
                    Prompt("Specify Length:");
                    object rectLengthReply = Document.ActionUtility.getUserDist(null);
                    Prompt(null);
                    if (rectLengthReply == null || !(rectLengthReply is double)) goto labelError;
                    Length = (double)rectLengthReply;
                    Prompt("Specify Height:");
                    object rectHeightReply = Document.ActionUtility.getUserDist(null);
                    Prompt(null);
                    if (rectHeightReply == null || !(rectHeightReply is double)) goto labelError;
                    Heig = (double)rectHeightReply;
                    Dimen = true;
                }
                else
                {
                    // The rectangle action packs its answer as a Vector: x is rotation, y is width
                    // and z is height.
                    direction = refPnt.x;
                    Length = refPnt.y;
                    Heig = refPnt.z;
                }
            }
            else
            {
                spoint = Point2 as gPoint;
                if (spoint != (gPoint)null)
                {
                    direction = 0;
                    // Example: first point (1,2) and second point (4,6) give width 3 and height 4
                    // with rotation 0. A second point to the left of or below the first gives
                    // negative sizes.
                    Length = spoint.x - fPoint.x;
                    Heig = spoint.y - fPoint.y;
                }
                else if (Point2 is vdArray<double>)
                {
                    vdArray<double> res = Point2 as vdArray<double>;
                    // An array whose count is not 3 is accepted but leaves length, height and
                    // direction at zero.
                    if (res.Count == 3)
                    {
                        Length = res[0];
                        Heig = res[1];
                        direction = res[2];
                    }
                }
                else
                    goto labelError;
            }
            MiviTro.Professional.vdFigures.vdRect NewRec = new MiviTro.Professional.vdFigures.vdRect();
            Document.UndoHistory.PushEnable(false);
            NewRec.SetUnRegisterDocument(Document);
            NewRec.InitializeProperties();
            NewRec.setDocumentDefaults();
            NewRec.Rotation = direction;
            NewRec.InsertionPoint = fPoint;
            NewRec.Height = Heig;
            NewRec.Width = Length;
            NewRec.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();
            Document.ActionLayout.Entities.AddItem(NewRec);
            Document.ActionDrawFigure(NewRec);
            // Only the Dimension path asks for a rotation afterwards, rotating the new rectangle
            // about the first point; the result of CmdRotate is not checked.
            if (Dimen)
            {
                Prompt("Specify Rotation:");
                CmdRotate(NewRec, fPoint, null);
                Prompt(null);
            }
            if (Document != null) Document.RaiseActionEnd("CmdRect");
            return true;
        labelError:
            if (Document != null) Document.RaiseActionError("CmdRect");
            return false;
        }

        /// <summary>
        /// Runs the break command with null for the entity and both points.
        /// </summary>
        public static void BreakEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdBreak(null, null, null);
        }
        /// <summary>
        /// Breaks a vdCurve between two points. When asked interactively, each point is snapped
        /// onto the curve with getUserPointNearest. The points are moved to world coordinates, and
        /// Break runs inside one BREAK undo group. The bool returned by Break decides between the
        /// end event and the error event.
        /// </summary>
        public bool CmdBreak(object entity, object FirstPoint, object SecondPoint)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdBreak")) return false;
            gPoint inPickPoint01 = null;
            gPoint inPickPoint02 = null;
            gPoint retPt = null;
            vdFigure fig = null;
            MiviTro.Professional.vdFigures.vdCurve crv = null;

            if (IsObjectUser(entity))
            {
                Prompt("Select Entity:");
                // This pick ignores locked layers.
                StatusCode resFig = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fig, out retPt);
                Prompt(null);
                if (resFig != StatusCode.Success) goto labelError;
                crv = fig as vdFigures.vdCurve;
                if (crv == null)
                    goto labelError;
            }
            else if (entity is vdFigure)
            {
                crv = entity as vdFigures.vdCurve;
                if (crv == null)
                    goto labelError;
            }
            else
                goto labelError;

            if (IsObjectUser(FirstPoint))
            {
                Prompt("First Point:");
                StatusCode res = Document.ActionUtility.getUserPoint(out inPickPoint01);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
                inPickPoint01 = crv.getUserPointNearest(Document, inPickPoint01);
                if (inPickPoint01 == (gPoint)null)
                    goto labelError;
            }
            else
                inPickPoint01 = FirstPoint as gPoint;
            if (IsObjectUser(SecondPoint))
            {
                Prompt("Second Point:");
                MiviTro.Professional.ActionUtility.ActionBreak _actB = new MiviTro.Professional.ActionUtility.ActionBreak(Document.ActiveLayOut, crv, inPickPoint01);
                Document.ActionLayout.ActionAdd(_actB);
                StatusCode res = Document.ActionWaitToFinish(_actB, true);
                Prompt(null);
                // A failed or cancelled second pick is not an error, because the break then uses
                // the first point twice.
                if (res != StatusCode.Success)
                    inPickPoint02 = new gPoint(inPickPoint01);
                else
                    inPickPoint02 = _actB.Value as gPoint;
                if (inPickPoint02 == (gPoint)null)
                    goto labelError;
                inPickPoint02 = crv.getUserPointNearest(Document, inPickPoint02);
                if (inPickPoint02 == (gPoint)null)
                    goto labelError;
            }
            else if (SecondPoint is string && (string)SecondPoint == "same")
            {
                // The string "same" also makes both break points equal.
                inPickPoint02 = new gPoint(inPickPoint01);
            }
            else
                inPickPoint02 = SecondPoint as gPoint;

            inPickPoint01 = Document.User2WorldMatrix.Transform(inPickPoint01);
            inPickPoint02 = Document.User2WorldMatrix.Transform(inPickPoint02);
            // fig is reset before it receives the out figure from Break.
            fig = null;
            crv.Invalidate();
            Document.UndoHistory.StoreUndoGroup(true, "BREAK");
            bool retVal = crv.Break(inPickPoint01, inPickPoint02, out fig);
            Document.UndoHistory.StoreUndoGroup(false, "BREAK");
            if (retVal)
            {
                if (Document != null) Document.RaiseActionEnd("CmdBreak");
                return true;
            }

        labelError:
            if (Document != null) Document.RaiseActionError("CmdBreak");
            return false;
        }

        /// <summary>
        /// Looks at the specified camera position.
        /// </summary>
        /// <param name="cameraPosition">The position.</param>
        /// <param name="targetPosition">The target.</param>
        public bool LookAt(object cameraPosition, object targetPosition)
        {
            // Passes the twist as a boxed 0.0, so the overload below reads it without parsing.
            return LookAt(cameraPosition, targetPosition, 0.0);
        }

        /// <summary>
        /// Looks at the specified camera position.
        /// </summary>
        /// <param name="cameraPosition">The position.</param>
        /// <param name="targetPosition">The target.</param>
        /// <param name="twistAngle">The twist angle.</param>
        public bool LookAt(object cameraPosition, object targetPosition, object twistAngle)
        {
            if (Document != null)
                if (Document.RaiseActionStart("LookAt")) return false;
            gPoint position, target;
            double twist = 0.0;
            if (IsObjectUser(cameraPosition))
            {
                Prompt("Camera position:");
                StatusCode res = Document.ActionUtility.getUserPoint(out position);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
            }
            else
                position = cameraPosition as gPoint;

            if (IsObjectUser(targetPosition))
            {
                Prompt("Target position:");
                StatusCode res = Document.ActionUtility.getUserRefPoint(position, out target);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
            }
            else
                target = targetPosition as gPoint;
            if (IsObjectUser(twistAngle))
            {
                Prompt("Twist angle:");
                StatusCode res = Document.ActionUtility.getUserDouble(out twist);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
            }
            else
            {

                // A twist that is neither a double nor parseable with the serializer's number
                // format leaves twist at 0.0, because the exception is caught and ignored.
                try
                {
                    if (twistAngle is double)
                        twist = (double)twistAngle;
                    else
                        twist = double.Parse(twistAngle.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());
                }
                catch
                {

                }
            }
            position = Document.User2WorldMatrix.Transform(position);
            target = Document.User2WorldMatrix.Transform(target);
            // The view matrix moves the camera position to the origin, builds an ECS on the vector
            // from target to camera, and then rotates about Z by the twist. Example: camera
            // (0,0,10) and target (0,0,0) give the vector (0,0,10).
            Matrix newMatrix = new Matrix();
            newMatrix.TranslateMatrix(-position.x, -position.y, -position.z);
            newMatrix.ApplyWCS2ECS(new Vector(position - target));
            newMatrix.RotateZMatrix(twist);

            // The current zoom is added to history and the new matrix is set inside one LOOKAT
            // undo group, and the view center is reset to the origin.
            Document.UndoHistory.StoreUndoGroup(true, "LOOKAT");
            Document.AddCurentZoomToHistory();
            Document.World2ViewMatrix = newMatrix;
            Document.ViewCenter = new gPoint();
            Document.UndoHistory.StoreUndoGroup(false, "LOOKAT");
            Document.ActiveRender.Invalidate(false);
            if (Document != null) Document.RaiseActionEnd("LookAt");
            return true;
        labelError:
            if (Document != null) Document.RaiseActionError("LookAt");
            return false;
        }

        /// <summary>
        /// Starts a drag-and-drop of the resolved selection and returns the resulting
        /// DragDropEffects as an int, or None when the start is cancelled, the selection fails or
        /// the base point cannot be resolved. A null base point uses the selection's bounding-box
        /// midpoint without transforming it, while a gPoint or a picked point is moved from user to
        /// world coordinates.
        /// </summary>
        public int DoDragDrop(object SelSet, vdSelection.DragDropEffects DropEffect, object BasePoint, int ImageWidth, int ImageHeight, int Flag)
        {
            vdSelection.DragDropEffects res = vdSelection.DragDropEffects.None;
            if (Document != null)
                if (Document.RaiseActionStart("DoDragDrop")) return (int)res;
            if (CmdSelect(SelSet))
            {
                gPoint BPoint = new gPoint();
                vdSelection selSet = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                if (BasePoint == null)
                    BPoint = selSet.GetBoundingBox().MidPoint;
                else if (BasePoint is gPoint)
                {
                    BPoint = BasePoint as gPoint;
                    BPoint = Document.User2WorldMatrix.Transform(BPoint);
                }
                else if (IsObjectUser(BasePoint))
                {
                    Prompt("Base Point:");
                    object result = Document.ActionUtility.getUserPoint();
                    Prompt(null);
                    gPoint piclPnt = result as gPoint;
                    if (piclPnt == (gPoint)null) goto labelError;
                    BPoint = Document.User2WorldMatrix.Transform(piclPnt);
                }
                else
                    goto labelError;
                // Example: an ImageWidth of 0 reads ClipImageWidth from the current-user registry
                // with "0" as its default, and if that still yields 0 the document's
                // ImagePreviewSize width is used.
                int ImageW = ImageWidth;
                int ImageH = ImageHeight;
                if (ImageW == 0)
                    ImageW = int.Parse(MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, "ClipImageWidth", ImageWidth.ToString()));
                if (ImageH == 0)
                    ImageH = int.Parse(MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, "ClipImageHeight", ImageHeight.ToString()));
                if (ImageW == 0)
                    ImageW = Document.FileProperties.ImagePreviewSize.Width;
                if (ImageH == 0)
                    ImageH = Document.FileProperties.ImagePreviewSize.Height;
                vdFileProperties.ClipboardFormats forma = vdFileProperties.ClipboardFormats.DocumentStream;
                // DocumentStream is always included, bit 0x01 adds Image and bit 0x02 adds
                // FileDrop. For example, Flag 3 gives all three formats and Flag 0 gives only
                // DocumentStream.
                if ((Flag & 0x01) == 0x01) forma = forma | vdFileProperties.ClipboardFormats.Image;
                if ((Flag & 0x02) == 0x02) forma = forma | vdFileProperties.ClipboardFormats.FileDrop;
                res = selSet.DoDragDrop(Document.World2UserMatrix, Document.ActiveLayOut.ActiveActionRender.control, DropEffect, BPoint, new Size(ImageW, ImageH), forma);
            }
        // Success and every failure both arrive here, so this command raises the end event and
        // never the error event.
        labelError:
            if (Document != null) Document.RaiseActionEnd("DoDragDrop");
            return (int)res;
        }

        /// <summary>
        /// Runs the interactive offset command with null for the entity, distance and side.
        /// </summary>
        public static void OffsetEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdOffset(null, null, null);
        }
        /// <summary>
        /// Offsets a vdCurve by a distance toward a chosen side and adds the resulting curves,
        /// keeping the original. The distance is stored in Document.OffsetDistance, so the next
        /// prompt offers it as the default. Polylines use getOffsetCurveEx with CurveResolution and
        /// Equality, and other curves use getOffsetCurve. A vdImage is not offset and ends in the
        /// error event.
        /// </summary>
        public bool CmdOffsetEx(object entity, object dist, object side, int CurveResolution, double Equality)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdOffset")) return false;

            vdFigure retFig;
            MiviTro.Professional.vdFigures.vdCurve fig;
            gPoint retPnt = null;
            if (IsObjectUser(entity))
            {
                Document.Prompt("Select Entity:");
                var res = Document.ActionUtility.getUserEntity(out retFig, out retPnt,vdDocument.LockLayerMethodEnum.EnableAll);
                Document.Prompt(null);
                if (res != StatusCode.Success || !(retFig is vdFigures.vdCurve))
                    goto labelError;
                fig = (vdFigures.vdCurve)retFig;
            }
            else if (entity is vdFigure && entity is vdFigures.vdCurve)
            {
                fig = (vdFigures.vdCurve)entity;
            }
            else
                goto labelError;
            gPoint side2Offset;
            double mdist;
            if (IsObjectUser(dist))
            {
                // The previous distance is shown in the prompt and set as the default answer.
                double prev = Document.OffsetDistance;
                Document.Prompt(GlobalizedDictionary.Dictionary["Select Distance:"] + "(" + prev.ToString() + ")");
                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, prev);
                object res = Document.ActionUtility.getUserDist(null);
                Document.Prompt(null);
                if (res == null || !(res is double))
                    goto labelError;

                mdist = (double)res;
                Document.OffsetDistance = mdist;
            }
            else if (dist is double && dist is double)
            {
                mdist = (double)dist;
                Document.OffsetDistance = mdist;
            }
            else
                goto labelError;
            if (IsObjectUser(side))
            {
                Document.Prompt("Select Side to Offset:");
                // ActionOffset receives the curve and distance, and its Value holds the point that
                // marks the offset side.
                MiviTro.Professional.ActionUtility.ActionOffset offset1 = new MiviTro.Professional.ActionUtility.ActionOffset(Document.ActiveLayOut, fig, mdist);
                Document.ActionLayout.ActionAdd(offset1);
                StatusCode res = Document.ActionWaitToFinish(offset1, true);
                Prompt(null);
                if (res != StatusCode.Success) goto labelError;
                side2Offset = offset1.Value as gPoint;
            }
            else
            {
                // A supplied side must be non-null and is read as a gPoint.
                if (side == null) goto labelError;
                side2Offset = side as gPoint;
            }
            if (!(fig is MiviTro.Professional.vdFigures.vdImage))
            {
                // The side point is moved to world coordinates and adjusted against the curve's
                // ECS plane. The sign from TestOffsetSide then flips the distance; for example, -1
                // turns a distance of 2 into -2.
                gPoint pntInECs = Document.User2WorldMatrix.Transform(side2Offset);
                Globals.getPlaneZatXY(fig.ECSMatrix, pntInECs);
                mdist *= (double)fig.TestOffsetSide(pntInECs);

                vdCurves crvs = null;
                if (fig is vdFigures.vdPolyline)
                    crvs = ((vdFigures.vdPolyline)fig).getOffsetCurveEx(mdist, CurveResolution, Equality);
                else crvs = fig.getOffsetCurve(mdist);
                // A null curve list adds nothing but still ends with success.
                if (crvs != null)
                {
                    Document.UndoHistory.StoreUndoGroup(true, "OFFSET");
                    // All new curves are added and drawn inside one OFFSET undo group.
                    foreach (vdCurve  offecurve in crvs)
                    {
                        Document.ActionLayout.Entities.AddItem(offecurve);
                        Document.ActionDrawFigure(offecurve);
                    }
                    Document.UndoHistory.StoreUndoGroup(false, "OFFSET");
                }
                if (Document != null) Document.RaiseActionEnd("CmdOffset");
                return true;
            }

        labelError:
            if (Document != null) Document.RaiseActionError("CmdOffset");
            return false;
        }
        /// <summary>
        /// Runs the divide-to-curves command with null for both arguments.
        /// </summary>
        public static void DivideToCurvesEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdDivideToCurves(null, null);
        }
        #endregion
    }
}

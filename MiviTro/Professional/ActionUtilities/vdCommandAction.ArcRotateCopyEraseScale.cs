/*
 * Implements interactive commands on a document: drawing lines and arcs, and rotating, copying and
 * erasing a selection. Each command has a static entry point that builds a vdCommandAction for a
 * document and calls it. Every command first calls Document.RaiseActionStart and returns false at
 * once if that returns true. It then takes each argument from the caller or, when IsObjectUser is
 * true for it, from the user, through prompts and rubber-band actions that ActionWaitToFinish
 * waits on. New lines and arcs are built in user coordinates and moved to world coordinates with
 * User2WorldMatrix. The selection commands run CmdSelect and then work on the selection named
 * "VDRAW_PREVIOUS_SELSET". Once past the start, each command raises RaiseActionEnd on success or
 * RaiseActionError on failure.
 */
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using System;
using System.Collections.Generic;
namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : BaseObject ,IvdCommandAction 
    {
        /// <summary>
        /// Draws connected line segments, each starting at the previous accepted point, and returns
        /// true on success. When ParamList is a user request, the points are picked one by one.
        /// Otherwise ParamList must be a gPoints of at least two points, and each pair of
        /// consecutive points gives one segment, so 4 points give 3 lines.
        /// </summary>
        public bool CmdLine(object ParamList)
        {
            if (Document != null)
            {
                // A true result from RaiseActionStart ends the command before anything is drawn,
                // without raising the error event.
                if (Document.RaiseActionStart("CmdLine"))
                {
                    return false;
                }
            }
            if (IsObjectUser(ParamList))
            {
                gPoint testPt, prevPt;
                // gPs holds the accepted points in user coordinates and gPE holds the lines drawn
                // from them. After each segment gPs has exactly one more item than gPE.
                Stack<gPoint> gPs = new Stack<gPoint>();
                Stack<vdLine> gPE = new Stack<vdLine>();
                this.Prompt("First Point:");
                StatusCode s = this.Document.ActionUtility.getUserPoint(out testPt);
                this.Prompt(null);
                // A failed first pick jumps to BadReturn before undo recording is switched off, so
                // there is nothing to restore.
                if (s != StatusCode.Success)
                    goto BadReturn;
                // Undo recording stays off while the segments are drawn one by one. Every way out
                // of the loop reaches PopEnable, where it is switched back on.
                Document.UndoHistory.PushEnable(false);
                // prevPt keeps the first point for the whole loop and is never reassigned, so
                // Close always returns to the start.
                prevPt = testPt;
                gPs.Push(new gPoint(testPt));

                while (s == StatusCode.Success)
                {
                    ActionLine myLine = new ActionLine(gPs.Peek(), Document.ActiveLayOut);
                    // The offered options depend on how many points exist: one point offers none,
                    // two points offer Undo, and three or more also offer Close. This way Close
                    // can only produce a figure with at least three sides.
                    if (gPs.Count > 2)
                    {
                        myLine.SetAcceptedStringValues(new string[] { "Undo;U;u", "Close;C;c" },null);
                        this.Prompt("Next Point [Undo,Close]:");
                    }
                    else if (gPs.Count == 1)
                    {
                        this.Prompt("Next Point:");
                    }
                    else
                    {
                        myLine.SetAcceptedStringValues(new string[] { "Undo;U;u"},null);
                        this.Prompt("Next Point [Undo]:");
                    }

                    Document.ActionAdd(myLine);

                    // A result other than Success makes the continue re-test the while condition,
                    // which ends the loop.
                    s = Document.ActionWaitToFinish(myLine, true);
                    this.Prompt(null);

                    if (s != StatusCode.Success)
                        continue;

                    // Value is either a picked gPoint or one of the accepted strings; for a
                    // string, the as-cast leaves testPt null.
                    testPt = myLine.Value as gPoint;

                    // Undo marks the last drawn line as deleted and pops its end point, so the
                    // next segment starts again from the point before it. Undo is only offered
                    // once at least two points exist, so the starting point always remains.
                    if (myLine.Value is String && String.Compare((String)myLine.Value,"Undo")==0)
                    {
                        if (gPE.Count > 0)
                        {
                            vdLine tmpLine = gPE.Peek();
                            if (tmpLine != null)
                            {
                                tmpLine.Invalidate();
                                tmpLine.Deleted = true;
                                gPE.Pop();
                            }
                        }
                        gPs.Pop();
                        continue;
                    }
                    if (myLine.Value is string && String.Compare((String)myLine.Value,"Close")==0)
                    {
                        // Close draws one last segment back to the first point, and setting s to
                        // Other makes the loop stop after that segment is added.
                        testPt = (gPoint)prevPt.Clone();
                        s = StatusCode.Other;
                    }
                    // An empty string ends input without adding a segment.
                    if (myLine.Value is string && String.Compare((String)myLine.Value,"")==0)
                    {
                        s = StatusCode.Other;
                        break;
                    }


                    // Each segment is a fresh line that takes the document's defaults before its
                    // points are set.
                    vdLine tmpLine1 = new vdLine();
                    tmpLine1.SetUnRegisterDocument(Document);
                    tmpLine1.InitializeProperties();
                    tmpLine1.setDocumentDefaults();

                    tmpLine1.StartPoint = gPs.Peek();
                    tmpLine1.EndPoint = testPt;

                    // A copy of the end point is pushed so that the next segment starts here.
                    gPs.Push(new gPoint(testPt));

                    // The line is built from user-coordinate points and is moved to world
                    // coordinates before it is added to the layout and drawn.
                    tmpLine1.Transformby(Document.User2WorldMatrix);
                    Document.ActionLayout.Entities.AddItem(tmpLine1);
                    Document.ActionDrawFigure(tmpLine1);
                    gPE.Push(tmpLine1);
                }

                Document.UndoHistory.PopEnable();
                // Fewer than two points means no segment is left, for example when every segment
                // was undone. That case counts as a failure.
                if (gPs.Count < 2)
                    goto BadReturn;
                // The lines were added with undo off. Inside one "LINE" undo group, each line that
                // is still on the stack gets a "Deleted" history entry with the value true.
                Document.UndoHistory.StoreUndoGroup(true, "LINE");
                foreach(vdLine tline in gPE.ToArray())
                {
                    tline.AddHistoryEx("Deleted", true);
                }
                Document.UndoHistory.StoreUndoGroup(false, "LINE");
            }
            else
            {
                // The argument path keeps undo recording on and wraps all Count-1 segments in a
                // single "LINE" group.
                gPoints gPs = ParamList as gPoints;
                if (gPs == (gPoints)null || gPs.Count < 2)
                    goto BadReturn;
                Document.UndoHistory.StoreUndoGroup(true, "LINE");
                for (int i = 1; i < gPs.Count; i++)
                {
                    vdLine tmpLine1 = new vdLine();
                    tmpLine1.SetUnRegisterDocument(Document);
                    tmpLine1.InitializeProperties();
                    tmpLine1.setDocumentDefaults();
                    tmpLine1.StartPoint = gPs[i - 1];
                    tmpLine1.EndPoint = gPs[i];
                    tmpLine1.Transformby(Document.User2WorldMatrix);
                    Document.ActionLayout.Entities.AddItem(tmpLine1);
                    Document.ActionDrawFigure(tmpLine1);
                }
                Document.UndoHistory.StoreUndoGroup(false, "LINE");
            }
            if (Document != null)
                Document.RaiseActionEnd("CmdLine");
            return true;

        // Shared failure exit: it raises the error event and returns false, without raising the
        // end event.
        BadReturn:;
            if (Document != null)
                Document.RaiseActionError("CmdLine");
            return false;
        }

        /// <summary>
        /// Runs CmdArc on a new command action for doc, passing null for all four arguments.
        /// </summary>
        public static void ArcEx(vdDocument doc)
        {
            vdCommandAction ca = new vdCommandAction(doc);
            ca.CmdArc(null, null, null, null);
        }
        /// <summary>
        /// Builds one arc, in one of two modes. In mode 0 the arguments are the center, radius,
        /// start angle and end angle. In mode 1 (chosen by "3p" or "E3p") the last three arguments
        /// are reused as the first, second and third points. With "E3p" the second and third points
        /// are passed to ArcFrom3Points in swapped order.
        /// </summary>
        public bool CmdArc(object CenterPoint, object Radius, object StartAngle, object EndAngle)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdArc"))
                {
                    return false;
                }
            }
            // The default extrusion vector is kept in center mode. Three-point mode replaces it
            // with the normal of the plane through the points.
            Vector extr = new Vector(); ;
            gPoint Center = null;
            double   dRadius = 0d;
            double dSt=0d;
            double dEnd=0d;
            // -1 means no mode chosen yet. Every branch below either sets it or jumps to
            // BadReturn.
            int option = -1;
            ActionArc3P.ArcPointType arcType = ActionArc3P.ArcPointType.Mid;
            if (IsObjectUser(CenterPoint))
            {
                this.Prompt("Center Point or [3p,E3p]:");
                this.Document.ActionUtility.SetAcceptedStringValues(new string[] { "3p;3P;3", "E3p;e3p;E3P;E3p;E;e" },null);
                object v=this.Document.ActionUtility.getUserPoint();
                this.Prompt(null);
                // The user's reply is compared exactly against "3p" and "E3p", while the argument
                // form below ignores case.
                if (v is string && String.Compare((string)v, "3p") == 0)  option = 1;
                else if(v is string && String.Compare((string)v, "E3p") == 0) { option = 1; arcType = ActionArc3P.ArcPointType.End; }
                else if (!(v is gPoint))
                    goto BadReturn;
                else
                {
                    option = 0;
                    Center = (gPoint)v;
                }
            }
            else
            {
                if (CenterPoint is String && String.Compare((String)CenterPoint, "3p", true)==0)
                {
                    option = 1;
                }
                else if (CenterPoint is String && String.Compare((String)CenterPoint, "E3p", true)==0)
                {
                    option = 1;
                    arcType = ActionArc3P.ArcPointType.End;
                }
                else if ((CenterPoint is gPoint) && (gPoint)CenterPoint != (gPoint)null)
                {
                    option = 0;
                    Center = (gPoint)CenterPoint;
                }
                else
                    goto BadReturn;
            }
            if (option == 0)
            {
                // A null from getUserDist means no distance was given. A radius passed as an
                // argument must be a boxed double, or the cast throws.
                if (IsObjectUser(Radius))
                {
                    this.Prompt("Radius:");
                    object r=this.Document.ActionUtility.getUserDist(Center);
                    this.Prompt(null);
                    if (r == null) goto BadReturn;
                    dRadius = (double)r;
                }
                else dRadius = (double)Radius;
                if (IsObjectUser(StartAngle))
                {
                    this.Prompt("StartAngle:");
                    object r = this.Document.ActionUtility.getUserAngle(Center);
                    this.Prompt(null);
                    if (r == null) goto BadReturn;
                    dSt = (double)r;
                }
                else dSt = (double) StartAngle;
                // The end angle is picked with an ActionArc preview built from the center, radius
                // and start angle already known. The end angle is then read from the preview's
                // Value.
                if (IsObjectUser(EndAngle))
                {
                    this.Prompt("EndAngle:");
                    ActionArc actionArc = new ActionArc(Center, dRadius, dSt, Document.ActiveLayOut);
                    Document.ActionAdd(actionArc);
                    StatusCode s = Document.ActionWaitToFinish(actionArc, true);
                    this.Prompt(null);
                    if (s != StatusCode.Success)
                        goto BadReturn;
                    dEnd = (double)actionArc.Value;
                }
                else dEnd = (double)EndAngle;
            }
            else if (option == 1)
            {
                
                gPoint test1P;
                gPoint test2P;
                // In three-point mode the Radius, StartAngle and EndAngle parameters carry the
                // first, second and third points.
                if (IsObjectUser(Radius))
                {
                    
                    this.Prompt("First Point:");
                    StatusCode r = this.Document.ActionUtility.getUserPoint(out test1P);
                    this.Prompt(null);
                    if (r != StatusCode.Success) goto BadReturn;
                }
                else
                {
                    test1P = Radius as gPoint;
                    if (test1P == (gPoint)null) goto BadReturn;
                }
                if (IsObjectUser(StartAngle))
                {
                    this.Prompt("Second Point:");
                    // The second point is picked with the first point as its reference.
                    StatusCode r = this.Document.ActionUtility.getUserRefPoint(test1P, out test2P);
                    this.Prompt(null);
                    if (r != StatusCode.Success) goto BadReturn;
                }
                else
                {
                    test2P = StartAngle as gPoint;
                    if (test2P == (gPoint)null) goto BadReturn;
                }
                if (IsObjectUser(EndAngle))
                {
                    this.Prompt("Third Point:");
                    // The third point is picked with a live ActionArc3P preview. The center,
                    // radius, angles and extrusion are then all read from the arc that preview
                    // built.
                    ActionArc3P actionA3P = new ActionArc3P(test1P, test2P, Document.ActiveLayOut, arcType);
                    Document.ActionAdd(actionA3P);
                    StatusCode s = Document.ActionWaitToFinish(actionA3P, true);
                    this.Prompt(null);
                    if (s != StatusCode.Success)
                        goto BadReturn;

                    Center = ((vdArc)actionA3P.Entity).Center;
                    dRadius = ((vdArc)actionA3P.Entity).Radius;
                    dSt = ((vdArc)actionA3P.Entity).StartAngle;
                    dEnd = ((vdArc)actionA3P.Entity).EndAngle;
                    extr = ((vdArc)actionA3P.Entity).ExtrusionVector;
                }
                else
                {
                    gPoint test3P = EndAngle as gPoint;
                    if (test3P == (gPoint)null) goto BadReturn;
                    // If no plane normal can be computed from the three points, the default vector
                    // is used instead.
                    if (!Vector.CalculateNormal3P(test1P, test2P, test3P, out extr))
                        extr = new Vector();
                    // A1 maps the points into the coordinate system of the plane with normal extr,
                    // so ArcFrom3Points can work in that plane. The center it returns is mapped
                    // back through the inverse of A1, while the angles stay in the plane's own
                    // coordinates, which match ExtrusionVector.
                    Matrix A1 = new Matrix();
                    A1.ApplyWCS2ECS(extr);
                    switch (arcType)
                    {
                        case ActionArc3P.ArcPointType.Mid:
                            Globals.ArcFrom3Points(A1.Transform(test1P), A1.Transform(test2P), A1.Transform(test3P), out Center, out dRadius, out dSt, out dEnd);
                            break;
                        case ActionArc3P.ArcPointType.End:
                            Globals.ArcFrom3Points(A1.Transform(test1P), A1.Transform(test3P), A1.Transform(test2P), out Center, out dRadius, out dSt, out dEnd);
                            break;
                    }
                    Center = A1.GetInvertion().Transform(Center);
                }

            }
            else
                goto BadReturn;

            vdArc tmpA = new vdArc();
            // The new arc is set up with undo recording off. Recording is switched back on before
            // the arc is added to the layout entities.
            this.Document.UndoHistory.PushEnable(false);
            tmpA.SetUnRegisterDocument(Document);
            tmpA.InitializeProperties();
            tmpA.setDocumentDefaults();
            tmpA.Center = Center;
            // The absolute value is stored, so a negative radius argument still gives a positive
            // radius.
            tmpA.Radius = Math.Abs(dRadius);
            tmpA.StartAngle = dSt;
            tmpA.EndAngle = dEnd;
            tmpA.ExtrusionVector = extr;
            
            
            
            tmpA.Transformby(this.Document.User2WorldMatrix);
            this.Document.UndoHistory.PopEnable();
            Document.ActionLayout.Entities.AddItem(tmpA);
            Document.ActionDrawFigure(tmpA);


            if (Document != null) 
                
                Document.RaiseActionEnd("CmdArc");
            return true;

        BadReturn:;
            if (Document != null)
                Document.RaiseActionError("CmdArc");

            return false;
            
        }
        /// <summary>
        /// Runs CmdRotate on a new command action for doc, passing null for all four arguments.
        /// </summary>
        public static void RotateEx(vdDocument doc)
        {
            vdCommandAction ca = new vdCommandAction(doc);
            ca.CmdRotate( null, null, null, null);
        }
        /// <summary>
        /// Passes 0 as the reference angle, so the rotation is measured from zero.
        /// </summary>
        public bool CmdRotate(object SelSet, object BasePoint, object Rotation)
        {
            return CmdRotate(SelSet, BasePoint, 0d, Rotation);
        }

        /// <summary>
        /// Rotates the selection about the base point by Angle - dAngle, where dAngle is the
        /// reference angle. For example, a reference angle of 0.5 and a rotation of 2.0 turn the
        /// selection by 1.5.
        /// </summary>
        public bool CmdRotate(object SelSet,  object BasePoint, object RefAngle, object Rotation)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdRotate"))
                {
                    return false;
                }
            }
            Matrix UserTransform = new Matrix();
            // If CmdSelect fails, only the error event is raised and false is returned.
            if (!CmdSelect(SelSet))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdRotate");
                return false;
            }
            gPoint basePt;
            double dAngle = 0d;
            double Angle;
            StatusCode st;
            vdSelection mSS = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");

            if (IsObjectUser(BasePoint))
            {
                this.Prompt("Base Point:");
                st = this.Document.ActionUtility.getUserPoint(out basePt);
                this.Prompt(null);
                if (st != StatusCode.Success)
                    goto BadReturn;
            }
            else
            {
                basePt = BasePoint as gPoint;
                if (basePt == (gPoint)null)
                    goto BadReturn;
            }
            // A user reference angle is asked for here only when the rotation is given as an
            // argument. When both are user requests, dAngle stays 0 and the rotation prompt offers
            // a Reference option instead.
            if (IsObjectUser(RefAngle))
            {
                if (!IsObjectUser(Rotation))
                {
                    this.Prompt("Reference Angle:");
                    object r = this.Document.ActionUtility.getUserAngle();
                    this.Prompt(null);
                    if (r == null)
                        goto BadReturn;
                    dAngle = (double)r;
                }
            }
            else
            {
                if (!(RefAngle is double))
                    goto BadReturn;
                dAngle = (double)RefAngle;
            }
            bool promptAgain = false;
            // The loop repeats only after the user picks Reference. In a do-while, continue goes
            // straight to the condition check, so the continues after a point or number leave the
            // loop with Angle set.
            do
            {
                Angle = 0.0;
                if (IsObjectUser(Rotation))
                {
                    ActionGetTranfromSelection actrot = new ActionGetTranfromSelection(basePt, Document.ActiveLayOut, mSS, ActionTransformParameter.RotationRef, dAngle);
                    if (IsObjectUser(RefAngle))
                    {
                        this.Prompt("Rotation angle or [Reference] angle:");
                        actrot.SetAcceptedStringValues(new string[] { "Reference;R;r" },null);
                        promptAgain = true;
                    }
                    else
                    {
                        this.Prompt("Rotation:");
                        promptAgain = false;
                    }
                    Document.ActionAdd(actrot);
                    st = Document.ActionWaitToFinish(actrot, true);
                    this.Prompt(null);
                    if (st != StatusCode.Success)
                        goto BadReturn;
                    if (actrot.Value is String && String.Compare((String)actrot.Value, "Reference") == 0)
                    {
                        this.Prompt("Reference angle:");
                        object r = this.Document.ActionUtility.getUserAngle();
                        this.Prompt(null);
                        if (r == null)
                            goto BadReturn;
                        dAngle = (double)r;
                        promptAgain = true;
                        continue;
                    }
                    if (st != StatusCode.Success)
                        goto BadReturn;
                    if (actrot.Value is gPoint)
                    {
                        // A picked point gives the angle of the line from the base point to that
                        // point.
                        Angle = Globals.GetAngle(basePt, (gPoint)actrot.Value);
                        promptAgain = false;
                        continue;
                    }
                    else if (actrot.Value is double)
                    {
                        Angle= (double)actrot.Value;
                        promptAgain = false;
                        continue;
                    }
                    promptAgain = false;
                    goto BadReturn;
                }
                // A rotation passed as an argument must be a double; anything else fails.
                if (Rotation is double)
                {
                    promptAgain = false;
                    Angle = (double)Rotation;
                }
                else
                    {
                    promptAgain = false;
                    goto BadReturn;
                }

            }while (promptAgain);

            // The matrix combines, in this order: world to user, moving the base point to the
            // origin, turning about Z, moving back, and user to world. The turn is therefore about
            // the user Z axis through the base point.
            UserTransform = new Matrix();
            UserTransform.Multiply(Document.World2UserMatrix);
            UserTransform.TranslateMatrix(-basePt.x, -basePt.y, -basePt.z);
            UserTransform.RotateZMatrix(Angle - dAngle);
            UserTransform.TranslateMatrix(basePt.x, basePt.y, basePt.z);
            UserTransform.Multiply(Document.User2WorldMatrix);

            // The bounds before the rotation are saved and later joined with the bounds after it.
            // That way both the old and new areas are redrawn, with a margin of one pixel size
            // times (1 + half the grip size).
            Box saveBox = mSS.GetBoundingBox();
            Document.UndoHistory.StoreUndoGroup(true, "ROTATE");
            TimeStart(Document, mSS.Count);


            // Each selected viewport's height is recorded before the transform. A viewport without
            // a clip object gets a vdRect matching its frame: its corner is the center minus half
            // the width and height. The rect gets the same rotation, is added to the layout and is
            // set as the clip object.
            vdArray<vdViewport> vArrViewsSelected = new vdArray<vdViewport>();
            vdArray<double> vArrIntHeight = new vdArray<double>();
            foreach (vdFigure fig in mSS)
            {
                vdViewport tpViewport = fig as vdViewport;
                if (tpViewport == (vdViewport)null)
                    continue;
                vArrViewsSelected.AddItem(tpViewport);
                vArrIntHeight.AddItem(tpViewport.Height);
                if (tpViewport.ClipObj == null)
                {
                    vdRect rect = new vdRect(this.Document, new gPoint(tpViewport.Center - new gPoint(tpViewport.Width * 0.5, tpViewport.Height * 0.5)), tpViewport.Width, tpViewport.Height, 0.0);
                    rect.Transformby(UserTransform);
                    this.Document.ActionLayout.Entities.AddItem(rect);
                    tpViewport.ClipObj = rect;
                }
            }
            foreach (vdFigure figY in mSS)
            {
                // Reference objects whose ShouldBeTransformed returns false for this selection are
                // left unchanged.
                if (figY is IvdReferenceObj &&
                     !(figY as IvdReferenceObj).ShouldBeTransformed(mSS, true))
                    continue;
                figY.Transformby(UserTransform);
                TimeUpdateDraw(Document);
            }

            for (int i = 0; i < vArrViewsSelected.Count; i++)
            {
                vdViewport tpViewport=vArrViewsSelected[i];

                tpViewport.ModifyClipObj();
                // The view size is scaled by the new height over the old one; for example, a
                // height going from 10 to 14 multiplies ViewSize by 1.4. The view matrix is then
                // turned by the same angle about ViewCenter, so the contents follow the frame.
                tpViewport.ViewSize = tpViewport.ViewSize * ( tpViewport.Height / vArrIntHeight[i]);
                Matrix mtx = new Matrix(tpViewport.World2ViewMatrix);
                mtx.TranslateMatrix(tpViewport.ViewCenter * (-1.0));
                mtx.RotateZMatrix(Angle - dAngle);
                mtx.TranslateMatrix(tpViewport.ViewCenter);
                tpViewport.World2ViewMatrix = mtx;
            }

            TimeStop(Document);
            Document.UndoHistory.StoreUndoGroup(false, "ROTATE");
            saveBox.AddBox(mSS.GetBoundingBox());
            Document.Invalidate(saveBox, Document.ActiveActionRender.PixelSize * (1 + Document.ActiveActionRender.GlobalProperties.GripSizeScaled / 2));
            if (Document != null)
                Document.RaiseActionEnd("CmdRotate");
            return true;
        BadReturn:;
            if (Document != null)
                Document.RaiseActionError("CmdRotate");

            return false;
        }
        /// <summary>
        /// Runs CmdCopy on a new command action for doc with Multicopy true, so the user can keep
        /// placing copies until a pick does not succeed.
        /// </summary>
        public static void CopyEx(vdDocument doc)
        {
            vdCommandAction ca = new vdCommandAction(doc);
            ca.CmdCopy(null, null, null, true);
        }

        /// <summary>
        /// Makes a single copy.
        /// </summary>
        public bool CmdCopy(object SelSet, object FromPoint, object ToPoint)
        {
            return CmdCopy(SelSet, FromPoint, ToPoint, false);
        }
        /// <summary>
        /// Copies the selection once for each destination point, moving each copy by the offset
        /// from the base point to that destination. For example, with base (1,1,0), destination
        /// (4,5,0) and an identity User2WorldMatrix, the copy moves by (3,4,0). ToPoint may be one
        /// gPoint or a gPoints, and a gPoints gives one copy per point.
        /// </summary>
        public bool CmdCopy(object SelSet, object FromPoint, object ToPoint, bool Multicopy)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdCopy"))
                {
                    return false;
                }
            }
            if (!CmdSelect(SelSet))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdCopy");
                return false;
            }
            vdFigure fig;
            gPoint basePt=null;
            gPoint destPt=null;
            StatusCode st;
            vdSelection mSS = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");

            if (IsObjectUser(FromPoint))
            {
                this.Prompt("From Point:");
                st = this.Document.ActionUtility.getUserPoint(out basePt);
                this.Prompt(null);
                if (st != StatusCode.Success)
                    goto BadReturn;
            }
            else
            {
                basePt = FromPoint as gPoint;
                if (basePt == (gPoint)null)
                    goto BadReturn;
            }
            bool bAgain = true;
            gPoints vArrPts = new gPoints();
            while (bAgain)
            {
                // The old-to-new group name map is rebuilt on each pass of the outer loop. All
                // destination points handled in the same pass share it.
                Dictionary<String, string> mGroupMaping = new Dictionary<String, string>();//<old, new>
                // destPt is cleared so that a point from the previous pass is never reused.
                destPt = null;
                if (IsObjectUser(ToPoint))
                {
                    this.Prompt("To Point:");
                    ActionGetTranfromSelection actTrasn = new ActionGetTranfromSelection(basePt, Document.ActiveLayOut, mSS, ActionTransformParameter.Translation);
                    Document.ActionAdd(actTrasn);
                    st = Document.ActionWaitToFinish(actTrasn, true);
                    this.Prompt(null);
                    
                    if (st != StatusCode.Success && !Multicopy)
                        goto BadReturn;
                    // With Multicopy, a failed pick ends copying normally and the command still
                    // returns true.
                    if (st != StatusCode.Success && Multicopy)
                    {
                        bAgain = false;
                        continue;
                    }
                    if (!(actTrasn.Value is gPoint))
                        goto BadReturn;
                    destPt = new gPoint((gPoint)actTrasn.Value);
                    if (!Multicopy)
                        bAgain = false;
                }
                else
                {
                    bAgain = false;
                    destPt = ToPoint as gPoint;
                    if (destPt == (gPoint)null)
                    {
                        // vArrPts is only filled from the argument. In interactive use it stays
                        // empty, so only the picked point is applied.
                        vArrPts = ToPoint as gPoints;
                        if (vArrPts == (gPoints)null)
                            goto BadReturn;
                    }
                }
                gPoints vArrApply = new gPoints();
                if (destPt != (gPoint)null)
                    vArrApply.Add(destPt);
                if (vArrPts.Count > 0)
                    vArrApply.AddRange(vArrPts);
                Box rbox = new Box();
                foreach (gPoint destPoint in vArrApply)
                {
                    destPt = Document.User2WorldMatrix.Transform(destPoint);
                    // basePt stays in user coordinates; its world position is taken on each pass
                    // through this loop, so every offset is measured from the same point.
                    gPoint worldBasePt = Document.User2WorldMatrix.Transform(basePt);
                    double dX = destPt.x - worldBasePt.x;
                    double dY = destPt.y - worldBasePt.y;
                    double dZ = destPt.z - worldBasePt.z;
                    Matrix tmp = new Matrix();
                    tmp.TranslateMatrix(dX, dY, dZ);

                    // Each destination point gets its own "COPY" undo group.
                    Document.UndoHistory.StoreUndoGroup(true, "COPY");
                    TimeStart(Document, mSS.Count);


                    ResolveReferenceObjects ra = new ResolveReferenceObjects(null, mSS, 0);
                    foreach (vdFigure fig1 in mSS)
                    {
                        // A figure that already has a new copy in this resolver is not copied
                        // again; otherwise AddReference makes a copy. A figure with no copy is
                        // skipped and adds nothing to the redraw box.
                        fig = ra.GetNewAddedOfItem(fig1);
                        if (fig == (vdFigure)null)
                        {
                            fig = ra.AddReference(fig1, false, false);
                            if (fig == (vdFigure)null)
                                continue;
                        }
                        // The copy is moved with undo recording off.
                        Document.UndoHistory.PushEnable(false);
                        fig.Transformby(tmp);
                        Document.UndoHistory.PopEnable();
                        // For each selectable group of the original that is not deleted, the copy
                        // joins a group named "vdCopy" plus a number, an underscore and the base
                        // name.
                        if (fig1.BelongsTo != null)
                        {
                            foreach (vdGroup vdg in fig1.BelongsTo)
                            {
                                if (vdg.Deleted || !vdg.Selectable)
                                    continue;
                                String sName = "";
                                if (mGroupMaping.ContainsKey(vdg.Name))
                                {
                                    sName = mGroupMaping[vdg.Name];
                                }
                                else
                                {
                                    int j = 0;
                                    String sVdgName = vdg.Name;
                                    // A name that already has the form "vdCopy3_Doors" restarts
                                    // from base name "Doors" with j = 3, so the first name tried
                                    // is "vdCopy4_Doors". A plain "Doors" tries "vdCopy1_Doors"
                                    // first. If the text between "vdCopy" and the first underscore
                                    // is not a number, j starts at 0. The counter rises until no
                                    // group with that name exists.
                                    if (vdg.Name.StartsWith("vdCopy") && vdg.Name.IndexOf("_") >= 0)
                                    {
                                        String sTmp = vdg.Name.Remove(0, 6);
                                        sTmp = sTmp.Substring(0, sTmp.IndexOf('_'));
                                        if (!Int32.TryParse(sTmp, out j))
                                        {
                                            j = 0;
                                        }
                                        sVdgName = vdg.Name.Substring(vdg.Name.IndexOf("_") + 1);
                                    }
                                    do
                                    {
                                        j++;
                                        sName = "vdCopy" + j.ToString() + "_" + sVdgName;
                                    }
                                    while (Document.Groups.FindName(sName) != null);
                                    mGroupMaping.Add(vdg.Name, sName);
                                }
                                vdGroup vdGrp = Document.Groups.Add(sName);
                                // Extended properties are cloned only while the new group has no
                                // items yet, so they are copied only once per group.
                                if (vdg.XProperties != null && vdg.XProperties.Count > 0 && vdGrp.Count < 1)
                                {
                                    foreach (vdXProperty xpr in vdg.XProperties)
                                    {
                                        if (xpr != null)
                                        {
                                            vdXProperty nxpr = (vdXProperty)xpr.Clone();
                                            vdGrp.XProperties.AddItem(nxpr);
                                        }
                                    }
                                }
                                vdGrp.AddItem(fig);
                            }
                        }
                        // rbox collects the bounds of every copy so that the redraw covers them
                        // all.
                        rbox.AddBox(fig.BoundingBox);
                        TimeUpdateDraw(Document);

                    }
                    TimeStop(Document);
                    Document.UndoHistory.StoreUndoGroup(false, "COPY");
                    Document.Invalidate(rbox);
                }
            }
            if (Document != null)
                Document.RaiseActionEnd("CmdCopy");
            return true;

        BadReturn:;
            if (Document != null)
                Document.RaiseActionError("CmdCopy");
            return false;
        }
        /// <summary>
        /// Runs CmdErase on a new command action for doc, with a null selection.
        /// </summary>
        public static void EraseEx(vdDocument doc)
        {
            vdCommandAction ca = new vdCommandAction(doc);
            ca.CmdErase(null);
        }
        /// <summary>
        /// Marks every selected figure as deleted inside one "ERASE" undo group, then empties the
        /// selection. The selection's area is invalidated first, while its figures still exist.
        /// This command has no failure path after selection.
        /// </summary>
        public bool CmdErase(object SelSet)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdErase"))
                {
                    return false;
                }
            }
            if (!CmdSelect(SelSet))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdErase");
                return false;
            }
            vdSelection mSS = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            Document.Invalidate(mSS.GetBoundingBox());
            
            Document.UndoHistory.StoreUndoGroup(true, "ERASE");
            foreach (vdFigure item in mSS)
            {
                item.Invalidate();
                item.Deleted = true;
            }
            mSS.RemoveAll();
            Document.UndoHistory.StoreUndoGroup(false, "ERASE");
            if (Document != null)
                Document.RaiseActionEnd("CmdErase");
            return true;
        }
        /// <summary>
        /// Runs CmdScale on a new command action for doc, with three nulls and true.
        /// </summary>
        public static void ScaleEx(vdDocument doc)
        {
            vdCommandAction ca = new vdCommandAction(doc);
            ca.CmdScale(null, null, null, true);
        }
    }
}

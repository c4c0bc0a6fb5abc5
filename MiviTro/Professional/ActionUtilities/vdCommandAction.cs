/*
 * Turns drawing commands into entities on a vdDocument, either by prompting the user through
 * Document.ActionUtility and interactive actions or by using the values passed in. Each Cmd method
 * first lets Document.RaiseActionStart stop it, then gathers input, builds the entity, adds it to
 * Document.ActionLayout.Entities and draws it. It finishes with RaiseActionEnd, or with
 * RaiseActionError when a pick or value is cancelled or unusable. A null argument, or a string
 * "user" or "user:...", means the value is asked for interactively. The static wrappers build a
 * throwaway instance per call and pass null for every argument. Insert creation and the loop-count
 * and cancel members work on the same Document field.
 */
namespace MiviTro.Professional.ActionUtilities
{
    using MiviTro.Actions;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Professional.CommandActions;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Serialize;
    using System;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    #region vdCommandAction
    //<summary>
    //Initiates the MiviTro Actions by using predefined command names.
    //For a list of these command names, see the <see cref="MiviTro.Actions"/>.
    //Every specific action can be custom made by the user.
    //</summary>
    [ComVisibleAttribute(true), ClassInterfaceAttribute(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdCommandAction)), GuidAttribute("397C51AE-49B3-415F-9231-6D7CF6544A94")]
    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
    {
        /// <summary>
        /// The document every command reads from and writes to; it is set only by the constructor
        /// and is never replaced.
        /// </summary>
        vdDocument Document;

        #region Internal
        /// <summary>
        /// Internal, so outside code reaches these commands through the static wrappers or through
        /// an instance the document hands out.
        /// </summary>
        internal vdCommandAction(vdDocument document)
        {
            Document = document;
        }
        internal vdArray<gPoints> mRegion;

        /// <summary>
        /// Decides whether an argument means "ask the user": null gives true, and so does a string
        /// equal to "user" or starting with "user:", both case-insensitively. For example "USER"
        /// and "User:5" give true, while "2p" or a gPoint give false.
        /// </summary>
        bool IsObjectUser(object obj)
        {
            if (obj == null) return true;
            else if (obj is string)
            {
                // The StartsWith test lets a default value ride after the colon, which
                // GetUserDefaultValueDouble reads.
                if (string.Compare((string)obj, "user", true) == 0 || obj.ToString().StartsWith("user:", StringComparison.InvariantCultureIgnoreCase)) return true;
            }
            return false;
        }
        /// <summary>
        /// Pulls the number out of a "user:&lt;number&gt;" string and returns it boxed as a double,
        /// or null when the input is not a string.
        /// </summary>
        object GetUserDefaultValueDouble(object defobj)
        {
            if (defobj == null || !(defobj is string)) return null;
            string[] value = ((string)defobj).Split(new char[] { ':' });
            // Exactly two parts are required, so "user" (one part) and "user:1:2" (three parts)
            // both give null; only the text after the single colon is parsed.
            if (value == null || value.Length != 2) return null;

            double val = 0;
            // TryParse uses the current culture and trims spaces, so "user: 2.5" gives 2.5 where
            // the decimal separator is a dot, and text that will not parse gives null rather than
            // zero.
            if (!double.TryParse(value[1].Trim(), out val)) return null;

            return val;
        }

        #endregion
        #region Prompt String

        //<summary>
        //Acknowledge any prompt string, ones the other operation has finish
        //</summary>
        public new void Prompt(string str)
        {
            Document.Prompt(str);
        }

        #endregion
        #region Inserts

        /// <summary>
        /// Creates a predefined object.
        /// </summary>
        private vdInsert CreateInsertObject(gPoint InsertionPoint, string Name, double Xscale, double Yscale, double Rotation)
        {
            // Builds a vdInsert of the named block, loading the block from a file first when
            // Document.IsvalidOpenFormat accepts the name. A leading "=" redefines an existing
            // block of that name, a leading "+" creates a new one, and no prefix keeps the
            // existing definition. Returns null when no block is found or loaded.
            bool doOpen = false;
            // blockname is the copy that gets its prefix stripped, while Name is still used for
            // the prefix tests.
            string blockname = (string)Name.Clone();
            vdDocument.MergeTablesFlags mergeflag = vdDocument.MergeTablesFlags.KeepExisting;

            if (Document.IsvalidOpenFormat(Name))
            {
                doOpen = true;
                // Prefixes are only looked at when the name is a valid open format; for a plain
                // block name, "=" or "+" stays part of the name passed to FindName.
                if (Name.StartsWith("=")) { mergeflag = vdDocument.MergeTablesFlags.Redefine; blockname = blockname.TrimStart(new char[] { '=', ' ' }); }
                else if (Name.StartsWith("+")) { mergeflag = vdDocument.MergeTablesFlags.CreateNew; blockname = blockname.TrimStart(new char[] { '+', ' ' }); }
            }

            vdBlock block = null;
            vdInsert insert = null;

            // The block load and the insert setup sit inside one undo group, which is closed
            // whether or not a block was found.
            Document.UndoHistory.StoreUndoGroup(true);
            if (doOpen)
            {
                // The document's insertion units are set to Unspecified only for the AddFromFile
                // call and restored right after, so the loaded block is read with no unit setting
                // in force.
                vdDocument.InsUnitsEnum inunits = Document.mInsUnits;
                Document.mInsUnits = vdDocument.InsUnitsEnum.Unspecified;
                block = Document.Blocks.AddFromFile(blockname, mergeflag);
                Document.mInsUnits = inunits;
            }
            else block = Document.Blocks.FindName(blockname);

            if (block != null)
            {
                insert = new vdInsert();

                // The insert is tied to the document without being added to any entity list;
                // placing it in a layout is left to the caller.
                insert.SetUnRegisterDocument(Document);
                insert.setDocumentDefaults();
                insert.Block = block;
                insert.InsertionPoint = InsertionPoint;
                insert.Xscale = Xscale;
                insert.Yscale = Yscale;
                insert.Rotation = Rotation;

                // Attributes are created only after Block is assigned, so they can be built from
                // that block's definition.
                insert.CreateDefaultAttributes();
            }

            Document.UndoHistory.StoreUndoGroup(false);
            return insert;
        }
        #endregion
        #region Action interface

        //<summary>
        //Returns the number of current loop.
        //</summary>
        public int OpenLoops
        {
            get
            {
                // Counts every action whose UserWaiting flag is set, across the model's own
                // actions, the actions of each viewport in the model, each layout's actions, and
                // the actions of viewports inside each layout. For example, one waiting model
                // action plus one waiting action in a layout viewport gives 2.
                int i = 0;

                foreach (BaseAction action in Document.Model.Actions) if (action.UserWaiting) i++;

                foreach (vdFigure fig in Document.Model.Entities)
                {
                    vdViewport viewport = fig as vdViewport;
                    if (viewport != null) foreach (BaseAction action in viewport.Actions) if (action.UserWaiting) i++;
                }

                foreach (vdLayout lay in Document.LayOuts)
                {
                    foreach (BaseAction action in lay.Actions) if (action.UserWaiting) i++;

                    foreach (vdFigure fig in lay.Entities)
                    {
                        vdViewport viewport = fig as vdViewport;
                        if (viewport != null) foreach (BaseAction action in viewport.Actions) if (action.UserWaiting) i++;
                    }
                }
                return i;
            }
        }
        //<summary>
        //Cancels the previous Action.
        //</summary>
        public void Cancel1()
        {
            // When exactly one overall action is active, an Escape key press is sent to it first
            // so it can end itself before it is removed.
            if (Document.ActiveLayOut.OverAllActiveActions != null)
                if (Document.ActiveLayOut.OverAllActiveActions.Count == 1)
                    Document.ActiveLayOut.OverAllActiveAction.KeyDown(new KeyEventArgs(Keys.Escape));

            // Runs whether or not Escape was sent, removing the most recently added action.
            Document.ActionRemoveLast(true);

        }
        //<summary>
        //Cancels the current Action.
        //</summary>
        public void Cancel()
        {

            // Removes every action, unlike Cancel1, which removes only the last one.
            Document.ActionRemoveAll(true, false);
        }
        #endregion
        #region Action Commands


        //<summary>
        //Activates the Circle command.
        //</summary>
        public static void CircleEx(vdDocument doc)
        {
            // Null for both arguments makes CmdCircle ask for the center (or a 2p/3p choice) and
            // then the radius.
            vdCommandAction action = new vdCommandAction(doc);
            action.CmdCircle(null, null);
        }

        //<summary>
        //Activates the Circle command  with the 3p radius method.
        //</summary>
        public static void Circle3pEx(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            // Passing "3p" as the center skips the first prompt and goes straight to the
            // three-point method, asking for all three points.
            action.CmdCircle("3p", null);
        }

        //<summary>
        //Activates the Circle command  with the 2p radius method.
        //</summary>
        public static void Circle2pEx(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            // Passing "2p" as the center selects the two-point method, whose points are then asked
            // for.
            action.CmdCircle("2p", null);
        }


        //<summary>
        //Executes the CircleEx command based on the method Center, Radius.
        //</summary> 
        public bool CmdCircle(object CenterPoint, object Radius)
        {
            // If RaiseActionStart returns true the command returns false at once, without raising
            // an error event.
            if (Document != null) if (Document.RaiseActionStart("CmdCircle")) return false;
            // The normal stays at its default for the center-radius and two-point methods; only
            // the three-point method replaces it.
            Vector normal = new Vector();
            gPoint cen = null;
            double rad = 0.0;
            // action selects the method: 0 is center and radius, 1 is two points, 2 is three
            // points.
            byte action = 0;
            if (IsObjectUser(CenterPoint))
            {
                Prompt("CenterPoint or [2p,3p]:");
                // Lets the point prompt also accept the typed options for 2p and 3p, so
                // getUserPoint can return either a point or a string.
                Document.ActionUtility.SetAcceptedStringValues(new string[] { "2p;2", "3p;3" }, null);
                object o = Document.ActionUtility.getUserPoint();
                Prompt(null);
                // A null result means the pick was cancelled. Any string other than "2p" falls
                // through to the three-point method.
                if (o == null) goto FAIL;
                else if (o is gPoint)
                {
                    cen = (gPoint)o;
                    action = 0;
                }
                else if (o is string && string.Compare((string)o, "2p", true) == 0)
                {
                    action = 1;
                }
                else
                {
                    action = 2;
                }
            }
            else if (CenterPoint is string && string.Compare((string)CenterPoint, "2p", true) == 0)
            {
                action = 1;
            }
            else if (CenterPoint is string && string.Compare((string)CenterPoint, "3p", true) == 0)
            {
                action = 2;
            }
            else
            {
                // Any other non-string argument must be a gPoint to serve as the center; anything
                // else ends in FAIL.
                cen = CenterPoint as gPoint;
                if (cen == null) { goto FAIL; }
                action = 0;
            }

            switch (action)
            {
                case 0:
                    // The interactive radius comes from an ActionCircle rubber-band anchored at
                    // the center. Its Value is unboxed straight to double once the action reports
                    // Success.
                    if (IsObjectUser(Radius))
                    {
                        ActionCircle act = new ActionCircle(cen, Document.ActiveLayOut);
                        Document.ActionAdd(act);

                        Prompt("Radius:");
                        StatusCode st = Document.ActionWaitToFinish(act, true);
                        Prompt(null);
                        if (st != StatusCode.Success) goto FAIL;
                        rad = (double)act.Value;
                    }
                    else
                    {
                        // A non-interactive radius must already be a boxed double; an int or a
                        // string throws here instead of going to FAIL, so no error event is
                        // raised.
                        if (!(Radius is double)) throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input value.");
                        rad = (double)Radius;
                    }

                    break;
                case 1:
                    if (IsObjectUser(Radius))
                    {
                        gPoint p1, p2;
                        Prompt("Point 1:");
                        {
                            StatusCode st = Document.ActionUtility.getUserPoint(out p1);
                            Prompt(null);
                            if (st != StatusCode.Success) goto FAIL;
                        }
                        {
                            // After the first pick, ActionCircle2p previews the circle while the
                            // second point is chosen, and its finished vdCircle entity supplies
                            // both center and radius.
                            ActionCircle2p act = new ActionCircle2p(p1, Document.ActiveLayOut);
                            Document.ActionAdd(act);
                            Prompt("Point 2:");
                            StatusCode st = Document.ActionWaitToFinish(act, true);
                            Prompt(null);
                            if (st != StatusCode.Success) goto FAIL;
                            rad = ((vdCircle)act.Entity).Radius;
                            cen = ((vdCircle)act.Entity).Center;
                        }
                    }
                    else
                    {
                        gPoints pts = Radius as gPoints;
                        // Given two points, the center is their midpoint and the radius is half
                        // their 3D distance. For example, (0,0,0) and (4,0,0) give center (2,0,0)
                        // and radius 2.
                        if (pts == null || pts.Count != 2) goto FAIL;
                        cen = gPoint.MidPoint(pts[0], pts[1]);
                        rad = gPoint.Distance3D(pts[0], pts[1]) / 2.0;
                    }
                    break;
                case 2:
                    if (IsObjectUser(Radius))
                    {
                        gPoint pt1, pt2, pt3;
                        Prompt("Point 1:");
                        {
                            StatusCode st = Document.ActionUtility.getUserPoint(out pt1);
                            Prompt(null);
                            if (st != StatusCode.Success) goto FAIL;
                        }
                        Prompt("Point 2:");
                        {
                            // The second point is picked relative to the first, and ActionCircle3p
                            // then previews the circle through both while the third is chosen.
                            StatusCode st = Document.ActionUtility.getUserRefPoint(pt1, out pt2);
                            Prompt(null);
                            if (st != StatusCode.Success) goto FAIL;
                        }
                        {
                            ActionCircle3p act = new ActionCircle3p(pt1, pt2, Document.ActiveLayOut);
                            Document.ActionAdd(act);
                            Prompt("Point 3:");
                            StatusCode st = Document.ActionWaitToFinish(act, true);
                            Prompt(null);
                            if (st != StatusCode.Success) goto FAIL;
                            rad = ((vdCircle)act.Entity).Radius;
                            cen = ((vdCircle)act.Entity).Center;
                            // The interactive three-point circle also supplies its extrusion
                            // vector, so the new circle keeps the plane of the previewed one.
                            normal = ((vdCircle)act.Entity).ExtrusionVector;
                        }
                    }
                    else
                    {
                        gPoints pts = Radius as gPoints;
                        // Non-interactive three points: the plane normal comes from the points. If
                        // CalculateNormal3P reports failure, the default Vector is used instead.
                        if (pts == null || pts.Count != 3) goto FAIL;
                        if (!Vector.CalculateNormal3P(pts[0], pts[1], pts[2], out normal)) normal = new Vector();
                        Matrix ecsMat = new Matrix();
                        // The points are moved into the plane's coordinate system so the center
                        // can be solved there, then the inverse matrix brings that center back to
                        // world space.
                        ecsMat.ApplyWCS2ECS(normal);
                        cen = ecsMat.GetInvertion().Transform(Globals.getCircleCenFrom3Pts(ecsMat.Transform(pts[0]), ecsMat.Transform(pts[1]), ecsMat.Transform(pts[2])));
                        // The radius is the 3D distance from the solved center to the first point,
                        // which is the same for all three points when the center is exact.
                        rad = gPoint.Distance3D((gPoint)cen, (gPoint)pts[0]);
                    }
                    break;
            }

            vdCircle circle = new vdCircle();
            // The setup and transform of the new circle run with undo recording switched off, and
            // PopEnable brings back the previous setting.
            Document.UndoHistory.PushEnable(false);
            circle.SetUnRegisterDocument(Document);
            circle.InitializeProperties();
            circle.setDocumentDefaults();

            circle.Center = cen;
            // Math.Abs keeps the radius non-negative even when the interactive or passed value is
            // negative.
            circle.Radius = Math.Abs(rad);
            circle.ExtrusionVector = normal;
            // Center, radius and normal are set first and then the whole circle is transformed by
            // User2WorldMatrix, so the inputs are taken in the frame that matrix maps from.
            circle.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();

            // add to document model
            Document.ActionLayout.Entities.AddItem(circle);
            // regenerate
            Document.ActionDrawFigure(circle);
            // Success path: reached only after the circle has been added and drawn.
            if (Document != null) Document.RaiseActionEnd("CmdCircle");
            return true;
        // Every goto FAIL lands here; the method raises the error event and returns false without
        // adding anything.
        FAIL:
            if (Document != null) Document.RaiseActionError("CmdCircle");
            return false;
        }

        //<summary>
        //Activates the CircleTanTanRad command.
        //</summary>
        public static bool CircleTanTanRad(vdDocument doc)
        {
            // Null for all three arguments makes the method ask for both curves and the radius.
            vdCommandAction action = new vdCommandAction(doc);
            return action.CmdCircleTanTanRad(null, null, null);
        }

        //<summary>
        //Activates the Circle3Tan command.
        //</summary>
        public static bool Circle3Tan(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            // Delegates with all arguments null so every value is asked for interactively.
            return action.CmdCircle3Tan(null, null, null);
        }

        //<summary>
        //Activates the Circle Diameter command.
        //</summary>
        public static bool CircleDiameter(vdDocument doc)
        {
            vdCommandAction action = new vdCommandAction(doc);
            // Delegates with both arguments null so each value is asked for interactively.
            return action.CmdCircleDiameter(null, null);
        }


        /// <summary>
        /// Convert an arc to a circle
        /// </summary>
        /// <param name="arc">An arc</param>
        /// <returns>A circle</returns>
        private vdCircle ArcToCircle(vdArc arc)
        {
            // Only center and radius are copied, so the arc's angles are dropped and tangency is
            // later solved against the full circle.
            return new vdCircle(Document, arc.Center, arc.Radius);
        }


        //<summary>
        //Executes the "Circle" command based on the method "Tangent, Tangent, Radius".
        //</summary> 
        public bool CmdCircleTanTanRad(object curve1, object curve2, object radius)
        {
            // Finds the circle of a given radius tangent to two curves, either lines or circles
            // (arcs are treated as their full circles). Candidate centers come from intersecting
            // offset curves, each candidate is checked for single-point contact with both curves,
            // and the one whose contact points lie closest to the two pick points wins.
            if (Document != null) if (Document.RaiseActionStart("CmdCircleTanTanRad")) return false;
            vdFigure e1, e2;
            vdCurve ce1 = curve1 as vdCurve, ce2 = curve2 as vdCurve;
            // ce1 and ce2 end up as whatever checkIfPoint returns for the arguments.
            ce1 = checkIfPoint(curve1);
            ce2 = checkIfPoint(curve2);
            gPoints insertpoints = new gPoints();
            gPoint pickpoint1 = null, pickpoint2 = null, pickPoint = null;
            // Picking repeats until the picked entity is a vdCurve or checkIfPoint turns it into
            // one. A cancelled pick goes to FAIL, and pickpoint1 records where the entity was
            // clicked.
            if (IsObjectUser(curve1) || ce1 == null)
            {
                

                Prompt("Select Curve 1 (Circle, Arc or Line) or vdPoint:");
                do
                {
                    if (Document.ActionUtility.getUserEntity(out e1, out pickpoint1) != StatusCode.Success) { goto FAIL; }
                    ce1 = e1 as vdCurve;
                    if (ce1 == null)
                        ce1 = checkIfPoint(e1);
                } while (ce1 == null);
                Prompt(null);
            }

            // Same loop for the second curve; pickpoint2 is later used to choose among the
            // candidate circles.
            if (IsObjectUser(curve2) || ce2 == null)
            {
                Prompt("Select Curve 2 (Circle, Arc or Line) or vdPoint:");
                do
                {
                    if (Document.ActionUtility.getUserEntity(out e2, out pickpoint2) != StatusCode.Success) { goto FAIL; }
                    ce2 = e2 as vdCurve;
                    if (ce2 == null)
                        ce2 = checkIfPoint(e2);
                } while (ce2 == null);
                Prompt(null);
            }


            // When the same curve is picked twice, the whole solve is skipped and control drops to
            // FAIL.
            if (!ce1.Equals(ce2))
            {
                double rad;//circle's radius
                // A passed double is taken as it stands; otherwise the distance prompt repeats
                // until a value of zero or more is entered.
                if (radius is double) rad = (double)radius;
                else
                {
                    Prompt("Set the circle's radius:");
                    do
                    {
                        // The catch turns a cancelled or non-double distance, which makes the
                        // unboxing throw, into FAIL.
                        try { rad = (double)Document.ActionUtility.getUserDist(null); }
                        catch { goto FAIL; }
                    } while (rad < 0);//must be positive
                    Prompt(null);
                }

                if (ce1 is vdArc) ce1 = ArcToCircle(ce1 as vdArc);
                if (ce2 is vdArc) ce2 = ArcToCircle(ce2 as vdArc);

                /*break the three posibilities:
                1)circle & line,
                2)circle & circle,
                3)line & line*/

                if ((ce1 is vdCircle ^ ce2 is vdCircle) && (ce1 is vdLine ^ ce2 is vdLine))
                {//cases: circle & line
                    vdCircle tmpCircle = (ce1 is vdCircle ? ce1 : ce2) as vdCircle;
                    vdLine tmpLine = (ce1 is vdLine ? ce1 : ce2) as vdLine;

                    gPoint res1 = new gPoint(), res2 = new gPoint();//temp vars
                    // After this swap pickpoint1 always belongs to the line and pickpoint2 to the
                    // circle, matching how res3 and res4 are scored below.
                    if (ce2 is vdLine) { var tmp = pickpoint1; pickpoint1 = pickpoint2; pickpoint2 = tmp; }

                    double angle = Globals.GetAngle(tmpLine.StartPoint, tmpLine.EndPoint);
                    angle += Globals.HALF_PI;//increase with 90 degrees
                    // Moving both end points by rad along the perpendicular gives a line parallel
                    // to the original at distance rad. Any tangent circle's center lies on such a
                    // line.
                    gPoint tmpPoint1 = tmpLine.StartPoint.Polar(angle, rad);//the offseted line
                    gPoint tmpPoint2 = tmpLine.EndPoint.Polar(angle, rad);//the offseted line
                    // A center on the offset line at distance R+rad from the circle's center
                    // touches it from outside, and at |R-rad| from inside. The two calls collect
                    // up to four candidates for this side of the line.
                    Globals.IntersectionLC2D(tmpPoint1, tmpPoint2, tmpCircle.Center, tmpCircle.Radius + rad, res1, res2);//insertpoint can be the result of Intersection between offset-line and a circle with the same center and Radius+rad
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));
                    Globals.IntersectionLC2D(tmpPoint1, tmpPoint2, tmpCircle.Center, Math.Abs(tmpCircle.Radius - rad), res1, res2);//insertpoint can be the result of Intersection between offset-line and a circle with the same center and De(!)Radius+rad
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));

                    //do the same for -90degrees before
                    angle += Globals.PI;
                    tmpPoint1 = tmpLine.StartPoint.Polar(angle, rad);//the offseted line
                    tmpPoint2 = tmpLine.EndPoint.Polar(angle, rad);//the offseted line
                    Globals.IntersectionLC2D(tmpPoint1, tmpPoint2, tmpCircle.Center, tmpCircle.Radius + rad, res1, res2);//insertpoint can be the result of Intersection between offset-line and a circle with the same center and Radius+rad
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));
                    Globals.IntersectionLC2D(tmpPoint1, tmpPoint2, tmpCircle.Center, Math.Abs(tmpCircle.Radius - rad), res1, res2);//insertpoint can be the result of Intersection between offset-line and a circle with the same center and De(!)Radius+rad
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));


                    // i follows the foreach position so a rejected candidate's slot can be set to
                    // null.
                    short i = -1;
                    double minimumdis = 0.0;
                    foreach (gPoint pt in insertpoints)
                    {
                        gPoint res3 = new gPoint(), res4 = new gPoint();
                        i++;
                        // A candidate stays only if a circle of radius rad around it meets the
                        // line in exactly one point and the given circle in exactly one point.
                        // Those contact points, res3 and res4, are then compared with the picks.
                        if (Globals.IntersectionLC2D(tmpLine.StartPoint, tmpLine.EndPoint, pt, rad, res3, res1) != 1)
                        {
                            insertpoints[i] = null;
                            continue;
                        }
                        if (Globals.IntersectionCC2D(pt, rad, tmpCircle.Center, tmpCircle.Radius, res4, res2) != 1)
                        {
                            insertpoints[i] = null;
                            continue;
                        }
                        // The first candidate that passes sets the baseline; a later one replaces
                        // it only with a strictly smaller sum of pick-to-contact distances, so
                        // ties keep the earlier candidate.
                        if (pickPoint == null)
                        {
                            pickPoint = pt;
                            minimumdis = pickpoint1.Distance2D(res3) + pickpoint2.Distance2D(res4);
                        }
                        else
                        {
                            if (pickpoint1.Distance2D(res3) + pickpoint2.Distance2D(res4) < minimumdis)
                            {
                                minimumdis = pickpoint1.Distance2D(res3) + pickpoint2.Distance2D(res4);
                                pickPoint = pt;
                            }
                        }
                    }
                }//end case: circle & line
                else if (ce1 is vdCircle && ce2 is vdCircle)
                {//cases: circle & circle
                    vdCircle tmpCircle1 = ce1 as vdCircle;//first circle
                    vdCircle tmpCircle2 = ce2 as vdCircle;//second circle
                    gPoint res1 = new gPoint(), res2 = new gPoint();//temp vars

                    // Centers of tangent circles lie on circles of radius R±rad around each given
                    // center. The four calls intersect every outer/inner pairing, for up to eight
                    // candidates. For example, radius-2 circles at (0,0) and (10,0) with rad 3
                    // give outer offsets of 5 and 5 that meet only at (5,0).
                    Globals.IntersectionCC2D(tmpCircle1.Center, tmpCircle1.Radius + rad, tmpCircle2.Center, tmpCircle2.Radius + rad, res1, res2);//insertpoint can be the result of Intersection between offset-two circles
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));

                    Globals.IntersectionCC2D(tmpCircle1.Center, Math.Abs(rad - tmpCircle1.Radius), tmpCircle2.Center, tmpCircle2.Radius + rad, res1, res2);//insertpoint can be the result of Intersection between offset-two circles
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));

                    Globals.IntersectionCC2D(tmpCircle1.Center, tmpCircle1.Radius + rad, tmpCircle2.Center, Math.Abs(rad - tmpCircle2.Radius), res1, res2);//insertpoint can be the result of Intersection between offset-two circles
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));

                    Globals.IntersectionCC2D(tmpCircle1.Center, Math.Abs(rad - tmpCircle1.Radius), tmpCircle2.Center, Math.Abs(rad - tmpCircle2.Radius), res1, res2);//insertpoint can be the result of Intersection between offset-two circles
                    if (res1 != null) insertpoints.Add(new gPoint(res1));
                    if (res2 != null) insertpoints.Add(new gPoint(res2));
                    short i = -1;
                    // With no candidates at all, there is nothing to test, so the command fails
                    // before the scoring loop.
                    if (insertpoints.Count == 0) goto FAIL;

                    double minimumdis = 0.0;
                    foreach (gPoint pt in insertpoints)
                    {
                        gPoint res3 = new gPoint(), res5 = new gPoint();
                        i++;
                        // Each candidate must touch each original circle at exactly one point. In
                        // the example above, the circle at (5,0) touches at (2,0) and (8,0), and
                        // those points are measured against the two picks.
                        if (Globals.IntersectionCC2D(pt, rad, tmpCircle1.Center, tmpCircle1.Radius, res3, res1) != 1)
                        {
                            insertpoints[i] = null;
                            continue;
                        }
                        if (Globals.IntersectionCC2D(pt, rad, tmpCircle2.Center, tmpCircle2.Radius, res5, res2) != 1)
                        {
                            insertpoints[i] = null;
                            continue;
                        }
                        if (pickPoint == null)
                        {
                            pickPoint = pt;
                            minimumdis = pickpoint1.Distance2D(res3) + pickpoint2.Distance2D(res5);
                        }
                        else
                        {
                            if (pickpoint1.Distance2D(res3) + pickpoint2.Distance2D(res5) < minimumdis)
                            {
                                minimumdis = pickpoint1.Distance2D(res3) + pickpoint2.Distance2D(res5);
                                pickPoint = pt;
                            }
                        }
                    }
                }//end case: circle & circle
                else if (ce1 is vdLine && ce2 is vdLine)
                {//cases: line & line
                    vdLine tmpLine1, tmpLine2;
                    gPoint res1 = new gPoint();//temp var
                    // Both curves are already lines here, so tmpLine1 and tmpLine2 are the picked
                    // lines themselves.
                    if (ce1 is vdLine) tmpLine1 = ce1 as vdLine;
                    else tmpLine1 = curveToLine(ce1, pickpoint1);
                    if (ce1 is vdLine) tmpLine2 = ce2 as vdLine;
                    else tmpLine2 = curveToLine(ce2, pickpoint2);

                    if (tmpLine1 == null || tmpLine2 == null) goto FAIL;

                    double angle1 = Globals.GetAngle(tmpLine1.StartPoint, tmpLine1.EndPoint);
                    angle1 += Globals.HALF_PI;//increase with 90 degrees
                    double angle2 = Globals.GetAngle(tmpLine2.StartPoint, tmpLine2.EndPoint);
                    angle2 += Globals.HALF_PI;//increase with 90 degrees
                    gPoint stpline1 = tmpLine1.StartPoint.Polar(angle1, rad);//the offseted line
                    gPoint endline1 = tmpLine1.EndPoint.Polar(angle1, rad);//the offseted line
                    gPoint stpline2 = tmpLine2.StartPoint.Polar(angle2, rad);//the offseted line
                    gPoint endline2 = tmpLine2.EndPoint.Polar(angle2, rad);//the offseted line
                    Globals.IntersectionLL2D(stpline1, endline1, stpline2, endline2, res1);//insertpoint can be the result of Intersection between offset-two lines
                    // Each side pairing adds at most one candidate center, the meeting point of
                    // the two offset lines, for up to four in all.
                    if (res1 != null) insertpoints.Add(new gPoint(res1));

                    angle1 += Globals.PI;//increase with 180 degrees
                    stpline1 = tmpLine1.StartPoint.Polar(angle1, rad);//the offseted line
                    endline1 = tmpLine1.EndPoint.Polar(angle1, rad);//the offseted line
                    stpline2 = tmpLine2.StartPoint.Polar(angle2, rad);//the offseted line
                    endline2 = tmpLine2.EndPoint.Polar(angle2, rad);//the offseted line
                    Globals.IntersectionLL2D(stpline1, endline1, stpline2, endline2, res1);//insertpoint can be the result of Intersection between offset-two lines
                    if (res1 != null) insertpoints.Add(new gPoint(res1));

                    angle2 += Globals.PI;//increase with 180 degrees
                    gPoint tmppt1 = tmpLine1.StartPoint.Polar(angle1, rad);//the offseted line
                    endline1 = tmpLine1.EndPoint.Polar(angle1, rad);//the offseted line
                    gPoint tmppt2 = tmpLine2.StartPoint.Polar(angle2, rad);//the offseted line
                    endline2 = tmpLine2.EndPoint.Polar(angle2, rad);//the offseted line
                    Globals.IntersectionLL2D(tmppt1, endline1, tmppt2, endline2, res1);//insertpoint can be the result of Intersection between offset-two lines
                    if (res1 != null) insertpoints.Add(new gPoint(res1));

                    angle1 -= Globals.PI;//decrease with 180 degrees
                    gPoint tmppt3 = tmpLine1.StartPoint.Polar(angle1, rad);//the offseted line
                    endline1 = tmpLine1.EndPoint.Polar(angle1, rad);//the offseted line
                    gPoint tmppt4 = tmpLine2.StartPoint.Polar(angle2, rad);//the offseted line
                    endline2 = tmpLine2.EndPoint.Polar(angle2, rad);//the offseted line
                    Globals.IntersectionLL2D(tmppt3, endline1, tmppt4, endline2, res1);//insertpoint can be the result of Intersection between offset-two lines
                    if (res1 != null) insertpoints.Add(new gPoint(res1));

                    short i = -1;
                    double minimumdis = 0.0;
                    foreach (gPoint pt in insertpoints)
                    {
                        gPoint pt1 = new gPoint(), pt2 = new gPoint();
                        i++;
                        // A candidate stays only if a circle of radius rad around it meets each
                        // line in exactly one point. pt1 and pt2 are those contact points, scored
                        // against pickpoint1 and pickpoint2.
                        if (Globals.IntersectionLC2D(tmpLine1.StartPoint, tmpLine1.EndPoint, pt, rad, pt1, res1) != 1)
                        {
                            insertpoints[i] = null;
                            continue;
                        }
                        if (Globals.IntersectionLC2D(tmpLine2.StartPoint, tmpLine2.EndPoint, pt, rad, pt2, res1) != 1)
                        {
                            insertpoints[i] = null;
                            continue;
                        }
                        if (pickPoint == null)
                        {
                            pickPoint = pt;
                            minimumdis = pickpoint1.Distance2D(pt1) + pickpoint2.Distance2D(pt2);
                        }
                        else
                        {
                            if (pickpoint1.Distance2D(pt1) + pickpoint2.Distance2D(pt2) < minimumdis)
                            {
                                minimumdis = pickpoint1.Distance2D(pt1) + pickpoint2.Distance2D(pt2);
                                pickPoint = pt;
                            }
                        }
                    }
                }
                // pickPoint stays null when every candidate was rejected, and then control falls
                // through to FAIL.
                if (pickPoint != null)
                {
                    // This circle is built straight from the solved center and radius; no
                    // User2WorldMatrix transform is applied, unlike CmdCircle.
                    vdCircle circle = new vdCircle(Document, pickPoint, rad);

                    // add to document model
                    Document.ActionLayout.Entities.AddItem(circle);
                    // regenerate
                    Document.ActionDrawFigure(circle);
                    if (Document != null) Document.RaiseActionEnd("CmdCircleTanTanRad");
                    return true;
                }
            }
        // Clears any prompt still shown, since a cancel inside a pick or distance loop jumps here
        // before its own Prompt(null).
        FAIL:
            Document.Prompt(null);
            if (Document != null) Document.RaiseActionError("CmdCircleTanTanRad");
            return false;
        }

        /// <summary>
        /// Only a vdPolyline gives a result: the segment at the pick point, or null when that
        /// segment is not a vdLine. Any other curve gives null, which the caller treats as FAIL.
        /// </summary>
        private vdLine curveToLine(vdCurve curve, gPoint pickPoint)
        {
            vdPolyline poly = curve as vdPolyline;
            if (poly == null) return null;
            return poly.GetSegmentAtPoint(pickPoint) as vdLine;
        }
    }

    #endregion
    #endregion
}

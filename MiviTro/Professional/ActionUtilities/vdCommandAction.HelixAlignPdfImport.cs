/*
 * Implements several drawing commands on vdCommandAction: building a helix, aligning a selection
 * by pairs of points, opening a PDF through an import dialog, inserting PDF pages as blocks,
 * writing the active paper layout to a separate file, and replacing a polyface with a hatched one.
 * Most commands start with RaiseActionStart, stop if it returns true, and finish through
 * RaiseActionEnd or RaiseActionError. For each argument, IsObjectUser decides whether the user is
 * prompted or the passed value is used, which must then have the expected type. The static methods
 * ending in Ex build an instance for a document and call the matching command with null arguments.
 * Commands that change the model bracket the change with StoreUndoGroup(true, ...) and
 * StoreUndoGroup(false, ...).
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
    {
        #region Helix
        /// <summary>
        /// Gathers the center, the base radius with its start angle, the top radius and the height,
        /// one at a time, then adds one vdHelix to ActionLayout and returns true. Passed values
        /// must be a gPoint and boxed doubles. A boxed int such as 5 fails the is double test and
        /// ends in ERROR.
        /// </summary>
        public bool CmdHelix(object BaseCenter, object BaseRadius, object TopRadius, object Height)
        {
            // A true result from RaiseActionStart stops the command before any prompt and returns
            // false without raising an error. The same check opens the other commands below.
            if (Document != null && Document.RaiseActionStart("CmdHelix")) return false;
            // The turn count is fixed at 3. It is used both by the preview actions and by the
            // finished helix, and no argument changes it.
            double nTurns = 3;
            gPoint BaseCen = null;
            if (IsObjectUser(BaseCenter))
            {
                Prompt("CenterPoint of Helix:");
                object pt = Document.ActionUtility.getUserPoint();
                Prompt(null);
                if (pt is gPoint)
                {
                    BaseCen = (gPoint)pt;
                }
                // A null result from getUserPoint ends in ERROR.
                if (pt == null) goto ERROR;
            }
            else
            {
                BaseCen = BaseCenter as gPoint;
                if (BaseCen == null) goto ERROR;
            }

            double baseRadius = 0;
            double StartAngle = 0;
            if (IsObjectUser(BaseRadius))
            {
                // The circle action is anchored at the chosen center. The point that finishes it
                // sets both radius and start angle. For example, center (0,0,0) and point (3,4,0)
                // give baseRadius 5. Distance2D measures in XY only, so a difference in z is
                // ignored.
                ActionCircle circle = new ActionCircle(BaseCen, Document.ActiveLayOut, BaseAction.valueType.REFPOINT);
                Document.ActionAdd(circle);
                Prompt("Base Radius and Start Angle:");
                StatusCode sts = Document.ActionWaitToFinish(circle, true);
                Prompt(null);
                if (sts != StatusCode.Success) goto ERROR;
                gPoint pt = circle.Value as gPoint;
                baseRadius = pt.Distance2D(BaseCen);
                // StartAngle is the direction from the center to the picked point, as GetAngle
                // computes it.
                StartAngle = BaseCen.GetAngle(pt);
            }
            else
            {
                if (!(BaseRadius is double)) goto ERROR;
                baseRadius = (double)BaseRadius;
                // A passed radius always starts the helix at angle 0.
                StartAngle = 0;
            }

            double toprad = 0;
            if (IsObjectUser(TopRadius))
            {
                // This preview helix uses the base radius and start angle already found. Its Value
                // after success is read as the top radius, so it must be a boxed double.
                ActionHelix helix = new ActionHelix(BaseCen, baseRadius, Document.ActiveLayOut, StartAngle, nTurns);
                Document.ActionAdd(helix);
                Prompt("Top Radius:");
                StatusCode sts = Document.ActionWaitToFinish(helix, true);
                Prompt(null);
                if (sts != StatusCode.Success) goto ERROR;
                toprad = (double)helix.Value;
            }
            else
            {
                if (!(TopRadius is double)) goto ERROR;
                toprad = (double)TopRadius;
            }

            double Height1 = 0;
            if (IsObjectUser(Height))
            {
                // The extra arguments pass the chosen top radius and a true flag. This action's
                // Value is read as the height instead of the top radius.
                ActionHelix helix = new ActionHelix(BaseCen, baseRadius, Document.ActiveLayOut, StartAngle, nTurns, toprad, true);

                Document.ActionAdd(helix);
                Prompt("Height:");
                StatusCode sts = Document.ActionWaitToFinish(helix, true);
                Prompt(null);
                if (sts != StatusCode.Success) goto ERROR;
                Height1 = (double)helix.Value;
            }
            else
            {
                if (!(Height is double)) goto ERROR;
                Height1 = (double)Height;
            }

            vdHelix hlx = new vdHelix();
            // Undo recording is turned off while the new helix is configured. PopEnable restores
            // it before the helix is added to the layout.
            Document.UndoHistory.PushEnable(false);
            hlx.SetUnRegisterDocument(Document);
            hlx.InitializeProperties();
            hlx.setDocumentDefaults();
            hlx.BaseCenter = BaseCen;
            hlx.BaseRadius = baseRadius;
            hlx.TopRadius = toprad;
            hlx.Turns = nTurns;
            hlx.StartAngle = StartAngle;
            hlx.Height = Height1;
            // All values were gathered in user coordinates. This transform takes the finished
            // helix to world coordinates, so it must come after every property is set.
            hlx.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();
            Document.ActionLayout.Entities.AddItem(hlx);
            Document.ActionDrawFigure(hlx);
            if (Document != null) Document.RaiseActionEnd("CmdHelix");
            return true;
        // Every failed input jumps here before anything has been added to the layout. The error
        // event is raised and false is returned.
        ERROR:
            if (Document != null) Document.RaiseActionError("CmdHelix");
            return false;
        }

        #endregion

        /// <summary>
        /// Builds a vdCommandAction for doc and runs CmdAlign with null selection, points and
        /// scale. The result is discarded.
        /// </summary>
        public static void CmdAlignEx(vdDocument doc)
        {
            vdCommandAction cmd = new vdCommandAction(doc);
            cmd.CmdAlign(null, null, null);
        }

        /// <summary>
        /// Moves the selected objects using a point list in which even indices (0, 2, 4) are source
        /// points and odd indices (1, 3, 5) the matching destination points. Two or three points
        /// only translate. Four or five also rotate and can scale. Six or more also match a plane
        /// on each side. A failed select, or fewer than two points, ends in ERROR without changes.
        /// </summary>
        public bool CmdAlign(object SelSet, object Points, object Scale)
        {
            if (Document != null && Document.RaiseActionStart("CmdAlign")) return false;
            // The objects to move are read from the selection named VDRAW_PREVIOUS_SELSET after
            // CmdSelect succeeds, not from SelSet itself.
            if (Document.CommandAction.CmdSelect(SelSet))
            {
                vdSelection refSet = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                gPoints pts = null;
                if (IsObjectUser(Points))
                {
                    Prompt("Align Points:");
                    ActionAlign align = new ActionAlign(Document.ActiveLayOut);
                    Document.ActionAdd(align);
                    StatusCode r = Document.ActionWaitToFinish(align, true);
                    Prompt(null);
                    if (r != StatusCode.Success) goto ERROR;
                    pts = align.Value as gPoints;
                }
                else
                {
                    pts = Points as gPoints;
                }
                if (pts != null && pts.Count >= 2)
                {
                    // The offset from the first source point to the first destination point,
                    // pts[1] - pts[0], is the move every branch starts from. For example, pts[0]
                    // (0,0,0) and pts[1] (5,5,0) give (5,5,0).
                    double x = (pts[1].x - pts[0].x);
                    double y = (pts[1].y - pts[0].y);
                    double z = (pts[1].z - pts[0].z);
                    // Opens the ALIGN undo group. The matching call with false after the
                    // transforms closes it, so all moved objects undo as one step.
                    Document.UndoHistory.StoreUndoGroup(true, "ALIGN");
                    // With two or three points a third point is not read, and objects are only
                    // translated by x, y, z.
                    if (pts.Count < 4)
                    {
                        refSet.Invalidate();
                        Matrix mat = new Matrix();
                        mat.TranslateMatrix(x, y, z);
                        // Figures that implement IvdReferenceObj move only when
                        // ShouldBeTransformed approves them for this set. All other figures always
                        // move. The same filter is used in the branches below.
                        foreach (vdFigure obj in refSet)
                            if (!(obj is IvdReferenceObj) || ((IvdReferenceObj)obj).ShouldBeTransformed(refSet, true))
                                obj.Transformby(mat);
                    }
                    else if (pts.Count < 6)
                    {
                        bool sc = true;
                        if (IsObjectUser(Scale))
                        {
                            Prompt("Scale? [Yes/No] <Yes>:");
                            Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");
                            string r = Document.ActionUtility.getUserString();
                            Prompt(null);
                            // Any answer other than the exact string Yes, including null, turns
                            // scaling off.
                            if (r == "Yes") sc = true; else sc = false;
                        }
                        else
                        {
                            // A Scale argument that is not a boxed bool ends in ERROR.
                            if (!(Scale is bool)) goto ERROR;
                            sc = (bool)Scale;
                        }

                        refSet.Invalidate();
                        Matrix mat = new Matrix();
                        mat.TranslateMatrix(x, y, z);
                        // pt is the second source point shifted by the same offset. A = pts[1] -
                        // pt therefore works out to pts[0] - pts[2], the source direction, and B =
                        // pts[1] - pts[3] is the destination direction. Example: pts[0] (0,0,0),
                        // pts[2] (10,0,0), pts[1] (5,5,0) and pts[3] (5,25,0) give A (-10,0,0) and
                        // B (0,-20,0).
                        gPoint pt = mat.Transform(pts[2]);
                        Vector A = new Vector(pts[1] - pt);
                        Vector B = new Vector(pts[1] - pts[3]);
                        // The rotation comes from a quaternion built with A and B, and it is
                        // inverted before use.
                        Matrix mat1 = new Matrix(new Quaternion(A, B));
                        mat1.Invert();
                        // With the example above, the scale is 20 / 10 = 2. If pts[0] and pts[2]
                        // coincide, A has length zero and the ratio is infinite or NaN. Those
                        // results, and a ratio that Globals.AreEqualScale treats as zero, fall
                        // back to 1.
                        double scale = B.Length / A.Length;
                        if (Globals.AreEqualScale(scale, 0) || double.IsInfinity(scale) || double.IsNaN(scale))
                            scale = 1;
                        // mat2 combines, in this order of calls: the move of pts[0] to the origin,
                        // the scale when sc is true, the inverted rotation, and the move to
                        // pts[1].
                        Matrix mat2 = new Matrix();
                        mat2.TranslateMatrix(-pts[0].x, -pts[0].y, -pts[0].z);
                        if (sc)
                            mat2.ScaleMatrix(scale, scale, scale);
                        mat2.Multiply(mat1);
                        mat2.TranslateMatrix(pts[1].x, pts[1].y, pts[1].z);
                        foreach (vdFigure obj in refSet)
                            if (!(obj is IvdReferenceObj) || ((IvdReferenceObj)obj).ShouldBeTransformed(refSet, true))
                                obj.Transformby(mat2);
                    }
                    else if (pts.Count > 5)
                    {
                        // With six or more points, the first four set the offset and direction as
                        // above, and the third pair (pts[4], pts[5]) adds a plane on each side.
                        // Points after the sixth are not read. No scaling is applied, so Scale is
                        // not consulted here.
                        refSet.Invalidate();
                        Matrix mat = new Matrix();
                        mat.TranslateMatrix(x, y, z);
                        gPoint pt = mat.Transform(pts[2]);
                        Vector A = new Vector(pts[1] - pt);
                        Vector B = new Vector(pts[1] - pts[3]);
                        Matrix mat1 = new Matrix(new Quaternion(A, B));
                        mat1.Invert();
                        Vector A1 = new Vector();
                        // A1 is the vector CalculateExtrution derives from the three destination
                        // points pts[1], pts[3] and pts[5]. B1 comes from the three source points
                        // pts[0], pts[2] and pts[4].
                        A1.CalculateExtrution(pts[1], pts[3], pts[5]);
                        Vector B1 = new Vector();
                        B1.CalculateExtrution(pts[0], pts[2], pts[4]);
                        // The plane quaternion takes B1 first and A1 second, the reverse of the
                        // argument order used for the direction quaternion. It is also inverted.
                        Matrix mat2 = new Matrix(new Quaternion(B1, A1));
                        mat2.Invert();
                        // mat5 combines, in this order of calls: the move of pts[0] to the origin,
                        // the plane rotation, the direction rotation, and the move to pts[1].
                        Matrix mat5 = new Matrix();
                        mat5.TranslateMatrix(-pts[0].x, -pts[0].y, -pts[0].z);
                        mat5.Multiply(mat2);
                        mat5.Multiply(mat1);
                        mat5.TranslateMatrix(pts[1].x, pts[1].y, pts[1].z);
                        foreach (vdFigure obj in refSet)
                            if (!(obj is IvdReferenceObj) || ((IvdReferenceObj)obj).ShouldBeTransformed(refSet, true))
                                obj.Transformby(mat5);
                    }
                    // The layout extents are widened by the bounding box of the moved objects
                    // before the undo group closes.
                    Document.ActionLayout.Entities.AddBoxToExtents(refSet.GetBoundingBox());
                    Document.UndoHistory.StoreUndoGroup(false, "ALIGN");
                    refSet.Invalidate();
                    if (Document != null) Document.RaiseActionEnd("CmdAlign");
                    return true;
                }
            }
        // Reached on a failed select, a null or too short point list, a failed point action or a
        // Scale that is not a bool.
        ERROR:
            if (Document != null) Document.RaiseActionError("CmdAlign");
            return false;
        }

        /// <summary>
        /// Opens a PDF through the import dialog and returns true only when the dialog closes with
        /// OK. Any other dialog result still raises RaiseActionEnd, not an error. Only an empty
        /// file name raises RaiseActionError. When Document is null, it returns false before
        /// raising any event.
        /// </summary>
        public bool CmdPDFImport(object Filename)
        {
            if (Document == null) return false;
            if (Document != null && Document.RaiseActionStart("CmdPDFImport")) return false;
            string pdf = "";
            if (IsObjectUser(Filename))
            {
                vdOpenSaveDialog files = new vdOpenSaveDialog(Document);
                // The filter limits the dialog to .pdf files. The result is cast with as, so a
                // result that is not a string becomes null.
                pdf = files.GetOpenFileName(Document.ActionControl, 0, "", 0, "PDF Files(*.pdf)|*.pdf||") as string;
            }
            else
            {
                // When not prompted, Filename must be a string or null, since the direct cast
                // throws for any other type.
                pdf = (string)Filename;
            }
            if (pdf != "")
            {
                string res = "";
                // Only the DialogResult from frmPDFImport.Show decides the return value.
                System.Windows.Forms.DialogResult result = frmPDFImport.Show(Document, pdf, true, true, out res);
                bool iRes = true;
                if (result == System.Windows.Forms.DialogResult.OK)
                {
                    iRes = true;
                }
                else
                {
                    iRes = false;
                }
                if (Document != null) Document.RaiseActionEnd("CmdPDFImport");
                return iRes;
            }
            if (Document != null) Document.RaiseActionError("CmdPDFImport");
            return false;
        }

        /// <summary>
        /// Builds a vdCommandAction for doc and runs CmdPDFImport with a null file name. The result
        /// is discarded.
        /// </summary>
        public static void CmdPDFImportEx(vdDocument doc)
        {
            vdCommandAction cmd = new vdCommandAction(doc);
            cmd.CmdPDFImport(null);
        }


        /// <summary>
        /// Builds a vdCommandAction for doc and runs cmdAttachAllPDFPages with every argument null.
        /// </summary>
        public static void cmdAttachAllPDFPagesEx(vdDocument doc)
        {
            vdCommandAction cmd = new vdCommandAction(doc);
            cmd.cmdAttachAllPDFPages(null, null, null, null, null, null);
        }

        /// <summary>
        /// Builds a vdCommandAction for doc and runs CmdExportLayoutToModel with a null file name
        /// and version.
        /// </summary>
        public static void cmdExportLayoutToModelEx(vdDocument doc)
        {
            vdCommandAction cmd = new vdCommandAction(doc);
            cmd.CmdExportLayoutToModel(null, null);
        }

        /// <summary>
        /// Turns each page of a PDF into a block and inserts the chosen pages at one point. A
        /// single page is inserted directly. Several pages are laid out in a row or column inside
        /// one extra block. Distance, isHorizontal, FullView and Pages fall back to 0, horizontal,
        /// partial and All when they do not have the expected type. A missing file or a page count
        /// below one ends in an error.
        /// </summary>
        public bool cmdAttachAllPDFPages(object Filename, object InsertionPoint, object Distance, object isHorizontal, object FullView, object Pages)
        {
            if (Document == null) return false;
            if (Document != null && Document.RaiseActionStart("cmdAttachAllPDFPages")) return false;
            bool suc = false;
            string pdf = "";

            if (IsObjectUser(Filename))
            {
                vdOpenSaveDialog files = new vdOpenSaveDialog(Document);
                pdf = files.GetOpenFileName(Document.ActionControl, 0, "", 0, "PDF Files(*.pdf)|*.pdf||") as string;
            }
            else
            {
                pdf = (string)Filename;
            }

            if (pdf != "" && File.Exists(pdf))
            {
                // A page count of zero or less skips all work and ends in an error.
                int pages = frmPDFImport.GetPDFPages(Document, pdf);
                if (pages >= 1)
                {
                    // One helper document receives each page in turn. It shares the main
                    // document's PDF import properties and progress meter, and it is disposed
                    // before this path returns.
                    Components.vdDocumentComponent docHelper = new Components.vdDocumentComponent();
                    docHelper.Document.FileProperties.PDFImportProperties = Document.FileProperties.PDFImportProperties;
                    docHelper.Document.InternalSetMeterProgress(Document.MeterProgress);
                    string blockname = "";
                    // blocks is a scratch collection tied to Document. Only the blocks for the
                    // chosen range are later added to Document.Blocks, and the collection is
                    // emptied at the end.
                    vdBlocks blocks = new vdBlocks();
                    blocks.SetUnRegisterDocument(Document);
                    // Pages are opened with 0-based indices, while block names use page + 1. For
                    // plan.pdf, page 2 becomes plan_<Page>_3, with the middle word taken from
                    // GlobalizedDictionary. Only pages for which openpdf returns 0 become blocks.
                    // blocks.Count can then be below pages, and block indices no longer match page
                    // numbers.
                    for (int page = 0; page < pages; page++)
                    {
                        int ret = frmPDFImport.openpdf(docHelper.Document, pdf, page);
                        if (ret == 0)
                        {
                            blockname = vdGlobals.GetFileNameWithoutExtension(pdf) + "_" + GlobalizedDictionary.Dictionary["Page"] + "_" + (page + 1);
                            blocks.AddFromDocument(blockname, docHelper.Document, true);
                        }
                    }
                    double distance = 0;
                    if (Distance is double) distance = (double)Distance;
                    bool isH = true;
                    if (isHorizontal is bool) isH = (bool)isHorizontal;
                    string align = "";
                    bool isF = false;
                    if (FullView is bool) isF = (bool)FullView;
                    string view = "";
                    string pgs = "All";
                    // Pages is taken only when it is a string other than user, in any letter case.
                    // Otherwise All is kept.
                    if (Pages is string && ((string)Pages).ToLower() != "user") pgs = (string)Pages;
                    int startPage = 1;
                    int endPage = blocks.Count;
                    bool rc = false;
                    gPoint insPoint = null;
                    // Each keyword the user picks changes one setting and loops back to the
                    // insertion prompt. Only a point or a cancel leaves the loop. An insertion
                    // point that is not picked leaves the loop at once.
                    while (true)
                    {
                        if (isH) align = GlobalizedDictionary.Dictionary["horizontal"];
                        else align = GlobalizedDictionary.Dictionary["vertical"];

                        if (isF) view = GlobalizedDictionary.Dictionary["full"];
                        else view = GlobalizedDictionary.Dictionary["partial"];

                        // pgs is parsed again on every pass, so a Pages answer takes effect on the
                        // next prompt. All, in any case, resets the range to every block and sets
                        // pgs back to All. With five blocks, 2-4 gives startPage 2 and endPage 4,
                        // while 0-9 is clamped to 1 and 5.
                        if (pgs.ToLower() == "all")
                        {
                            startPage = 1;
                            endPage = blocks.Count;
                            pgs = "All";
                        }
                        else if (pgs.Contains("-"))
                        {
                            // A string with several dashes keeps the previous range. So does a
                            // string with no dash that is not All. If parsing throws, the catch
                            // keeps whatever was set before the failure: for 3-x, startPage
                            // becomes 3 and endPage keeps its old value.
                            string[] pp = pgs.Split('-');
                            if (pp.Length == 2)
                            {
                                try
                                {
                                    startPage = int.Parse(pp[0]);
                                    if (startPage < 1) startPage = 1;
                                    endPage = int.Parse(pp[1]);
                                    if (endPage > blocks.Count) endPage = blocks.Count;
                                }
                                catch { }
                            }
                        }

                        if (IsObjectUser(InsertionPoint))
                        {
                            // With more than one page, the prompt offers Distance, Aligment, View
                            // and Pages. A single page offers only View.
                            if (pages > 1)
                            {
                                Prompt(GlobalizedDictionary.Dictionary["Specify Insertion Point or"] + " [" + GlobalizedDictionary.Dictionary["Distance"] + " (" + distance.ToString("0.00") + ")," + GlobalizedDictionary.Dictionary["Aligment"] + " (" + align + ")," + GlobalizedDictionary.Dictionary["View"] + " (" + view + ")," + GlobalizedDictionary.Dictionary["Pages"] + " (" + pgs + ")]:");
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Distance;D;d", "Aligment;A;a", "View;V;v", "Pages;P;p" }, null);
                            }
                            else
                            {
                                Prompt(GlobalizedDictionary.Dictionary["Specify Insertion Point or"] + " [" + GlobalizedDictionary.Dictionary["View"] + " (" + view + "),]:");
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { "View;V;v" }, null);
                            }
                            // getUserActionEntity returns null, a picked gPoint or one of the
                            // accepted keyword strings. ActionCmdAttachPDFPages receives the
                            // current settings on each pass.
                            object r = Document.ActionUtility.getUserActionEntity(new ActionCmdAttachPDFPages(null, Document.ActiveLayOut, pdf, blocks, distance, isH, isF, pgs));
                            Prompt(null);
                            // A null result jumps to SETPROP with rc false. Nothing is inserted,
                            // but the command still ends through RaiseActionEnd and returns false.
                            if (r == null)
                            {
                                rc = false;
                                goto SETPROP;
                            }
                            else if (r is gPoint)
                            {
                                // The picked point is copied. The jump to SETPROP skips the
                                // InsertionPoint argument check after the loop.
                                insPoint = new gPoint((gPoint)r);
                                rc = true;
                                goto SETPROP;
                            }
                            else if (r is string && string.Compare((string)r, "Distance") == 0)
                            {
                                Prompt(GlobalizedDictionary.Dictionary["Distance"] + " (" + distance.ToString("0.00") + "):");
                                Document.ActionUtility.SetAcceptedStringValues(new string[0], distance);
                                object o = Document.ActionUtility.getUserDist(null);
                                Prompt(null);
                                // A reply that is not a double leaves distance unchanged.
                                if (o is double) distance = (double)o;
                            }
                            else if (r is string && string.Compare((string)r, "Aligment") == 0)
                            {
                                Prompt(GlobalizedDictionary.Dictionary["Aligment"] + " (" + align + ") " + GlobalizedDictionary.Dictionary["Horizontal or Vertical:"]);
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Horizontal;H;h", "Vertical;V;v" }, isH ? GlobalizedDictionary.Dictionary["Horizontal"] : GlobalizedDictionary.Dictionary["Vertical"]);
                                object o = Document.ActionUtility.getUserString();
                                Prompt(null);
                                if (o is string)
                                {
                                    // Only the exact words Horizontal and Vertical change isH. Any
                                    // other reply keeps the current alignment.
                                    if ((string)o == "Horizontal") isH = true;
                                    else if ((string)o == "Vertical") isH = false;
                                }
                            }
                            else if (r is string && string.Compare((string)r, "View") == 0)
                            {
                                Prompt(GlobalizedDictionary.Dictionary["View"] + " (" + view + ") " + GlobalizedDictionary.Dictionary["Full or Partial:"]);
                                Document.ActionUtility.SetAcceptedStringValues(new string[] { "Full;F;f", "Partial;P;p" }, isF ? GlobalizedDictionary.Dictionary["Full"] : GlobalizedDictionary.Dictionary["Partial"]);
                                object o = Document.ActionUtility.getUserString();
                                Prompt(null);
                                if (o is string)
                                {
                                    // Only the exact words Full and Partial change isF.
                                    if ((string)o == "Full") isF = true;
                                    else if ((string)o == "Partial") isF = false;
                                }
                            }
                            else if (r is string)
                            {
                                if (string.Compare((string)r, "Pages") == 0)
                                {
                                    Prompt(GlobalizedDictionary.Dictionary["Pages"] + " (" + pgs + ") " + GlobalizedDictionary.Dictionary["All or (start page)-(end page):"]);
                                    Document.ActionUtility.SetAcceptedStringValues(new string[] { "All;A;a" }, pgs);
                                    object o = Document.ActionUtility.getUserString();
                                    Prompt(null);
                                    if (o is string)
                                    {
                                        // Any string is stored as pgs without checking. The range
                                        // is parsed at the top of the next pass.
                                        pgs = (string)o;
                                    }
                                }
                            }

                        }
                        else
                        {
                            // When InsertionPoint is passed in, the loop ends after one pass,
                            // having only parsed the page range.
                            break;
                        }
                    }
                    // On the non-interactive path, InsertionPoint must be a gPoint for anything to
                    // be inserted. Otherwise rc is false and the command ends without inserting.
                    gPoint point = InsertionPoint as gPoint;
                    if (point != null)
                    {
                        rc = true;
                        insPoint = new gPoint(point);
                    }
                    else rc = false;
                // Both paths arrive here with rc and insPoint set. suc becomes true whenever a
                // point exists, even if the range below turns out to be empty.
                SETPROP:
                    if (rc && insPoint != null)
                    {
                        suc = true;
                        // nPages counts the chosen range, capped by pages. startPage 2 and endPage
                        // 4 give 3. A reversed range such as 4-2 gives -1, and nothing is added.
                        int nPages = (Math.Min(pages, endPage - startPage + 1));
                        if (nPages > 0)
                        {
                            Document.UndoHistory.StoreUndoGroup(true, "cmdAttachAllPDFPages");
                            // Each chosen scratch block is added to Document.Blocks inside the
                            // undo group, before any insert refers to it.
                            for (int i = startPage - 1; i <= endPage - 1; i++)
                            {
                                vdBlock blk = blocks[i];
                                Document.Blocks.AddItem(blk);
                            }
                            if (nPages == 1)
                            {
                                vdInsert insblk = new vdInsert(Document);
                                // With one chosen block, Blocks.Last is the block just added in
                                // the loop above.
                                insblk.Block = Document.Blocks.Last;
                                insblk.InsertionPoint.CopyFrom(insPoint);
                                Document.ActiveLayOut.Entities.AddItem(insblk);
                                Document.ActionDrawFigure(insblk);
                            }
                            else
                            {
                                // Several pages are wrapped in one new block named after the file
                                // with _All. The first page sits at the wrapper's origin. Each
                                // later page is offset from the previous insert's point by that
                                // insert's bounding box size plus distance.
                                vdBlock blk = new vdBlock(Document, vdGlobals.GetFileNameWithoutExtension(pdf) + "_All");
                                int firstPage = 0;
                                Box lastBox = null;
                                gPoint lastPoint = null;
                                for (int i = startPage - 1; i <= endPage - 1; i++)
                                {
                                    vdBlock aBlk = blocks[i];
                                    vdInsert ins = new vdInsert(Document);
                                    ins.Block = aBlk;
                                    // Example, horizontal with distance 10: if the first page's
                                    // box is 210 wide, the second insert goes to x = 0 + 210 + 10
                                    // = 220. Vertical layouts step down in y by height plus
                                    // distance instead.
                                    if (firstPage > 0)
                                    {
                                        if (isH)
                                        {
                                            ins.InsertionPoint = new gPoint(lastPoint.x + lastBox.Width + distance, lastPoint.y, lastPoint.z);
                                        }
                                        else
                                        {
                                            ins.InsertionPoint = new gPoint(lastPoint.x, lastPoint.y - lastBox.Height - distance, lastPoint.z);
                                        }
                                    }
                                    else
                                    {
                                        ins.InsertionPoint = new gPoint();
                                    }
                                    blk.Entities.AddItem(ins);
                                    // The box and point of this insert are copied so that the next
                                    // page is placed from them.
                                    lastBox = new Box(ins.BoundingBox);
                                    lastPoint = new gPoint(ins.InsertionPoint);
                                    firstPage++;
                                }
                                Document.Blocks.AddItem(blk);
                                vdInsert insblk = new vdInsert(Document);
                                insblk.Block = blk;
                                insblk.InsertionPoint.CopyFrom(insPoint);
                                Document.ActiveLayOut.Entities.AddItem(insblk);
                                Document.ActionDrawFigure(insblk);
                            }
                            Document.UndoHistory.StoreUndoGroup(false, "cmdAttachAllPDFPages");
                        }
                    }
                    else
                    {
                        suc = false;
                    }
                    // The scratch collection is emptied whether or not anything was inserted.
                    blocks.RemoveAll();
                    blocks = null;

                    docHelper.Dispose();
                    if (Document != null) Document.RaiseActionEnd("cmdAttachAllPDFPages");
                    return suc;
                }
            }
            // Reached when the file name is empty, the file does not exist or the page count is
            // below one.
            if (Document != null) Document.RaiseActionError("cmdAttachAllPDFPages");
            return false;
        }

        /// <summary>
        /// Writes the visible content of the active paper layout to a separate drawing file. Each
        /// visible viewport is replaced by the figures its Explode returns. When the active layout
        /// is the model, it returns false without raising any event.
        /// </summary>
        public bool CmdExportLayoutToModel(object FileName, object Version)
        {
            vdLayout layout = Document.ActiveLayOut;
            if (Document.Model == layout) return false;
            if (Document != null && Document.RaiseActionStart("CmdExportLayoutToModel")) return false;
            // The undo group opens before any figure is collected. It closes on the dialog cancel
            // path and after collection, so the Explode calls fall inside it.
            Document.UndoHistory.StoreUndoGroup(true, "EXPORTLAYOUTTOMODEL");
            string fileName = "";
            // version starts as the document's version. A non-empty string Version replaces it,
            // and a prompted Version keeps the document's version.
            string version = Document.Version;
            if (IsObjectUser(Version))
            {
                version = Document.Version;
            }
            else if (Version is string || Version == null)
            {
                if ((string)Version != "") version = (string)Version;
            }
            if (IsObjectUser(FileName))
            {
                // The save dialog also returns a version through out, which replaces the one
                // chosen above. A null file name closes the undo group and ends in ERROR.
                fileName = Document.GetSaveFileNameDlg("", out version);
                if (fileName == null)
                {
                    Document.UndoHistory.StoreUndoGroup(false, "EXPORTLAYOUTTOMODEL");
                    goto ERROR;
                }
            }
            else
            {
                fileName = (string)FileName;
            }
            // selSet is a scratch selection tied to Document. Figures are added to it without
            // checks.
            vdSelection selSet = new vdSelection();
            selSet.SetUnRegisterDocument(Document);
            foreach (vdFigure fig in layout.Entities)
            {
                // Invisible figures are skipped, and so are invisible viewports.
                if (fig.IsVisible())
                {
                    vdViewport viewport = fig as vdViewport;
                    if (viewport != null)
                    {
                        foreach (vdFigure fig1 in viewport.Explode())
                        {
                            selSet.AddItem(fig1, false, vdSelection.AddItemCheck.Nochecking);
                        }
                    }
                    else
                    {
                        selSet.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    }
                }
            }
            Document.UndoHistory.StoreUndoGroup(false, "EXPORTLAYOUTTOMODEL");
            vdDocument tmpDoc = selSet.ToDocument(new gPoint());
            tmpDoc.Model.Printer.CopyFrom(layout.Printer);
            tmpDoc.Model.SetFromView(new vdView(layout, "tmp"));
            // Progress handlers are attached only for the duration of SaveAs. They are removed
            // with new delegates for the same methods, which C# delegate equality matches.
            tmpDoc.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
            tmpDoc.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
            tmpDoc.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
            Boolean suc = tmpDoc.SaveAs(fileName, null, version);
            tmpDoc.OnProgress -= new MiviTro.Professional.Utilities.ProgressEventHandler(doc_OnProgress);
            tmpDoc.OnProgressStart -= new MiviTro.Professional.Utilities.ProgressStartEventHandler(doc_OnProgressStart);
            tmpDoc.OnProgressStop -= new MiviTro.Professional.Utilities.ProgressStopEventHandler(doc_OnProgressStop);
            // A failed save falls through to ERROR.
            if (suc)
            {
                if (Document != null) Document.RaiseActionEnd("CmdExportLayoutToModel");
                return true;
            }
        ERROR:
            if (Document != null) Document.RaiseActionError("CmdExportLayoutToModel");
            return false;
        }

        /// <summary>
        /// Builds a vdCommandAction for doc and runs cmdConvertToHatchedPolyface with a null
        /// argument.
        /// </summary>
        public static void cmdConvertToHatchedPolyfaceEx(vdDocument doc)
        {
            vdCommandAction cmd = new vdCommandAction(doc);

            cmd.cmdConvertToHatchedPolyface(null);
        }

        /// <summary>
        /// Replaces one polyface with a vdPolyfaceHatched that copies its properties and takes the
        /// active hatch pattern and scale. A failed pick returns false without raising
        /// RaiseActionEnd or RaiseActionError.
        /// </summary>
        public bool cmdConvertToHatchedPolyface(object polyface)
        {
            if (Document != null && Document.RaiseActionStart("cmdConvertToHatchedPolyface")) return false;

            vdPolyface pface = null;
            if (IsObjectUser(polyface)) 
            {
                vdFigure tmpFig = null;
                gPoint rPoint1 = null;
                Document.Prompt("Select Polyface:");
                StatusCode sta = Document.ActionUtility.getUserEntity(out tmpFig, out rPoint1);
                Document.Prompt(null);
                if (sta != StatusCode.Success) return false;
                // A picked figure that is not a vdPolyface leaves pface null and ends in an error.
                pface = tmpFig as vdPolyface;
            }
            else
            { 
                if(polyface is vdPolyface ) pface = polyface as vdPolyface ;
            }
            if (pface != null)
            {
                if (pface != null)
                {
                    // The hatch goes into the same owner collection as the polyface. A polyface
                    // whose owner is not a vdEntities collection is left unchanged, and the
                    // command ends in an error.
                    vdEntities layout = pface.Owner as vdEntities;
                    if (layout != null)
                    {
                        // Building the hatch and matching its properties use the polyface's
                        // document. Drawing and the events use Document.
                        vdPolyfaceHatched hatch = new vdPolyfaceHatched(pface.Document);
                        hatch.MatchProperties(pface, pface.Document);
                        hatch.HatchPattern = pface.Document.ActiveHatchProperties.HatchPattern;
                        hatch.HatchScale = pface.Document.ActiveHatchProperties.HatchScale;
                        layout.AddItem(hatch);
                        if(Document!=null) Document.ActionDrawFigure(hatch);
                        // The polyface is invalidated and then flagged Deleted. It is not removed
                        // from its owner here.
                        pface.Invalidate();
                        pface.Deleted = true;
                        if (Document != null) Document.RaiseActionEnd("cmdConvertToHatchedPolyface");
                        return true;
                    }
                }
            }
            if (Document != null) Document.RaiseActionError("cmdConvertToHatchedPolyface");
            return false;
        }

        /// <summary>
        /// Builds a vdCommandAction for doc and runs cmdTangentLineFromCircle with a null argument.
        /// </summary>
        public static void cmdTangentLineFromCircleEx(vdDocument doc)
        {
            vdCommandAction cmd = new vdCommandAction(doc);
            cmd.cmdTangentLineFromCircle(null);
        }
    

    }
}

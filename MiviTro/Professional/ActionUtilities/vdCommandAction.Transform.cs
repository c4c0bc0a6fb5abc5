/*
 * Implements the select, move, scale, insert and write-block commands on a document. Each public
 * command raises a start event (a true reply cancels it), fills one shared named selection through
 * CmdSelect, and asks the user for any missing point or value through prompts or interactive
 * actions. Move and scale build a matrix in user coordinates, wrapped between World2User and
 * User2World, and apply it through TransformPreviousSelection as one undo group. Write-block
 * copies a block's entities or the selection into a new document, shifts them so the chosen origin
 * lands at zero, and saves that document. The static Time helpers share one tick stamp that
 * throttles redraws during long commands.
 */
using System;
using System.Collections;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.ActionUtilities
{
    /// <summary>
    /// The selection, move, scale, insert and write-block commands. Each argument may be given by
    /// the caller, or be null / "user" to ask the user for it.
    /// </summary>
    public sealed partial class vdCommandAction
    {
        /// <summary>
        /// Every command here calls Selections.Add with this name to reach the shared selection.
        /// CmdSelect refills it, and the transform and write steps read it back.
        /// </summary>
        const string PreviousSelectionName = "VDRAW_PREVIOUS_SELSET";
        const int RedrawIntervalMs = 500;
        /// <summary>
        /// Static, so a single stamp is shared by every instance and every document that uses these
        /// helpers.
        /// </summary>
        static int mTimeLastRedraw;

        /// <summary>Starts the progress of a command that works on count objects.</summary>
        static void TimeStart(vdDocument doc, int count)
        {
            mTimeLastRedraw = Environment.TickCount;
            if (doc != null && doc.MeterProgress != null)
                doc.MeterProgress.start("", count);
        }

        /// <summary>One object done: the progress steps, and the view is redrawn twice a second.</summary>
        static void TimeUpdateDraw(vdDocument doc)
        {
            if (doc == null)
                return;
            if (doc.MeterProgress != null)
                doc.MeterProgress.Progress();
            // For example, with the last redraw at tick 1000, a call at 1400 only steps the
            // progress, while a call at 1600 (difference 600) redraws and moves the stamp to 1600.
            if (Environment.TickCount - mTimeLastRedraw > RedrawIntervalMs)
            {
                mTimeLastRedraw = Environment.TickCount;
                if (doc.ActiveLayOut != null)
                    doc.Redraw(false);
            }
        }

        /// <summary>Ends the progress of a command.</summary>
        static void TimeStop(vdDocument doc)
        {
            if (doc != null && doc.MeterProgress != null)
                doc.MeterProgress.stop();
        }

        /// <summary>Clears the prompt shown to the user.</summary>
        public void Prompt()
        {
            Prompt(null);
        }

        /// <summary>
        /// Fills the document's previous selection ("VDRAW_PREVIOUS_SELSET") from SelSet: a
        /// vdSelection, a figure, a list of figures, the name of a selection, or null/"user" to let
        /// the user pick. False when nothing was selected.
        /// </summary>
        public bool CmdSelect(object SelSet)
        {
            if (Document == null)
                return false;
            // All branches below write into this one selection object, which is what later steps
            // of the calling command read.
            vdSelection previous = Document.Selections.Add(PreviousSelectionName);
            if (IsObjectUser(SelSet))
            {
                Prompt("Select entities:");
                vdSelection picked = Document.ActionUtility == null ? null : Document.ActionUtility.getUserSelection();
                Prompt(null);
                if (picked == null)
                    return false;
                // The picker can hand back the shared selection itself. Clearing it first would
                // empty the source before AddRange copies it, so the copy is skipped in that case.
                if (!ReferenceEquals(picked, previous))
                {
                    previous.RemoveAll();
                    previous.AddRange(picked, vdSelection.AddItemCheck.Nochecking);
                }
                return previous.Count > 0;
            }
            // Same reason as above: the RemoveAll further down would empty the selection before it
            // could be re-added.
            if (ReferenceEquals(SelSet, previous))
                return previous.Count > 0;
            string name = SelSet as string;
            if (name != null)
            {
                // An unknown name returns false and leaves the previous selection as it was.
                vdSelection named = Document.Selections.FindName(name);
                if (named == null)
                    return false;
                SelSet = named;
            }
            // From here the old contents are gone even if SelSet has an unsupported type; such
            // input ends with an empty selection and false.
            previous.RemoveAll();
            vdFigure single = SelSet as vdFigure;
            if (single != null)
                previous.AddItem(single, true, vdSelection.AddItemCheck.Nochecking);
            else if (SelSet is vdSelection)
                previous.AddRange((vdSelection)SelSet, vdSelection.AddItemCheck.Nochecking);
            else if (SelSet is IEnumerable)
            {
                // Items that are not figures are skipped silently, so a list with no figures gives
                // false.
                foreach (object o in (IEnumerable)SelSet)
                {
                    vdFigure fig = o as vdFigure;
                    if (fig != null)
                        previous.AddItem(fig, true, vdSelection.AddItemCheck.Nochecking);
                }
            }
            return previous.Count > 0;
        }

        /// <summary>Applies a transformation (in world coordinates) to the previous selection as one undo step.</summary>
        void TransformPreviousSelection(Matrix transformation, string undoName)
        {
            vdSelection selection = Document.Selections.Add(PreviousSelectionName);
            // The box starts with the pre-move extents and each moved figure's new box is added,
            // so the invalidated region covers both old and new positions.
            Box changed = selection.GetBoundingBox();
            // The true/false pair brackets every Transformby, so a single undo reverts the whole
            // command.
            Document.UndoHistory.StoreUndoGroup(true, undoName);
            foreach (vdFigure fig in selection)
            {
                // A reference object whose ShouldBeTransformed returns false for this selection
                // neither moves nor widens the redraw box.
                if (fig is IvdReferenceObj && !(fig as IvdReferenceObj).ShouldBeTransformed(selection, true))
                    continue;
                fig.Transformby(transformation);
                changed.AddBox(fig.BoundingBox);
            }
            Document.UndoHistory.StoreUndoGroup(false, undoName);
            Document.Invalidate(changed, 0.0);
        }

        /// <summary>
        /// A caller-supplied value is cast with as, so anything that is not a gPoint yields null.
        /// User input yields null on any status other than Success. Callers treat null as an error.
        /// </summary>
        gPoint GetPointArgument(object value, string prompt)
        {
            if (!IsObjectUser(value))
                return value as gPoint;
            Prompt(prompt);
            gPoint pt;
            StatusCode ret = Document.ActionUtility.getUserPoint(out pt);
            Prompt(null);
            return ret == StatusCode.Success ? pt : null;
        }

        /// <summary>The "move" command of the command line: selection and both points from the user.</summary>
        public static void MoveEx(vdDocument doc)
        {
            // All three nulls take the interactive path, so the user is asked for the selection,
            // the base point and the second point.
            new vdCommandAction(doc).CmdMove(null, null, null);
        }

        /// <summary>Moves the selection by the vector from FromPoint to ToPoint (user coordinates).</summary>
        public bool CmdMove(object SelSet, object FromPoint, object ToPoint)
        {
            // A true reply from the start handler cancels the command without an error event.
            if (Document == null || Document.RaiseActionStart("CmdMove"))
                return false;
            if (!CmdSelect(SelSet))
            {
                Document.RaiseActionError("CmdMove");
                return false;
            }
            gPoint p1 = GetPointArgument(FromPoint, "Base Point:");
            if (p1 == null)
            {
                Document.RaiseActionError("CmdMove");
                return false;
            }
            gPoint p2;
            if (IsObjectUser(ToPoint))
            {
                Prompt("Second Point:");
                // The action previews the selection being dragged from p1, and its Value holds the
                // picked point once it succeeds.
                ActionGetTranfromSelection action = new ActionGetTranfromSelection(p1, Document.ActiveLayOut,
                    Document.Selections.Add(PreviousSelectionName), ActionTransformParameter.Translation);
                Document.ActionAdd(action);
                StatusCode ret = Document.ActionWaitToFinish(action, true);
                Prompt(null);
                p2 = ret == StatusCode.Success ? action.Value as gPoint : null;
            }
            else
                p2 = ToPoint as gPoint;
            if (p2 == null)
            {
                Document.RaiseActionError("CmdMove");
                return false;
            }
            // The translation p2 − p1 is measured in user coordinates, so it is wrapped between
            // the world-to-user and user-to-world matrices. For example, p1 (1,2,0) and p2 (4,6,0)
            // move everything by (3,4,0) along the UCS axes.
            Matrix transformation = new Matrix();
            transformation.Multiply(Document.World2UserMatrix);
            transformation.TranslateMatrix(p2.x - p1.x, p2.y - p1.y, p2.z - p1.z);
            transformation.Multiply(Document.User2WorldMatrix);
            TransformPreviousSelection(transformation, "MOVE");
            Document.RaiseActionEnd("CmdMove");
            return true;
        }

        /// <summary>Scales the selection about BasePoint (user coordinates) by ScaleFactor.</summary>
        public bool CmdScale(object SelSet, object BasePoint, object ScaleFactor)
        {
            // This overload always scales Z with X and Y.
            return CmdScale(SelSet, BasePoint, ScaleFactor, true);
        }

        /// <summary>
        /// Scales the selection about BasePoint (user coordinates) by ScaleFactor; when
        /// ScaleZDirection is false the z coordinates keep their size.
        /// </summary>
        public bool CmdScale(object SelSet, object BasePoint, object ScaleFactor, object ScaleZDirection)
        {
            if (Document == null || Document.RaiseActionStart("CmdScale"))
                return false;
            if (!CmdSelect(SelSet))
            {
                Document.RaiseActionError("CmdScale");
                return false;
            }
            gPoint basePt = GetPointArgument(BasePoint, "Base Point:");
            if (basePt == null)
            {
                Document.RaiseActionError("CmdScale");
                return false;
            }
            double factor;
            if (IsObjectUser(ScaleFactor))
            {
                // ScaleReference: the distance from the base point to a first pick is the
                // reference length that the picked or typed scale is divided by.
                double reference = 1.0;
                if (Document.ActionScaleMode == ActionGetTranfromSelection.ScaleModeFlag.ScaleReference)
                {
                    gPoint refPt = GetPointArgument(ScaleFactor, "Reference Length:");
                    // A cancelled pick counts as length 0 and is rejected, because the reference
                    // divides the picked distance further down.
                    reference = refPt == null ? 0.0 : basePt.Distance3D(refPt);
                    if (reference == 0.0)
                    {
                        Document.RaiseActionError("CmdScale");
                        return false;
                    }
                }
                Prompt("Scale Factor:");
                ActionGetTranfromSelection action = new ActionGetTranfromSelection(basePt, Document.ActiveLayOut,
                    Document.Selections.Add(PreviousSelectionName), ActionTransformParameter.ScaleXY);
                // A reference of exactly 1.0 is not distinguishable from no reference and leaves
                // the action's scale mode untouched.
                if (reference != 1.0)
                    action.SetScaleMode(ActionGetTranfromSelection.ScaleModeFlag.ScaleReference, reference);
                Document.ActionAdd(action);
                StatusCode ret = Document.ActionWaitToFinish(action, true);
                Prompt(null);
                object value = ret == StatusCode.Success ? action.Value : null;
                // A typed number is used as the factor directly. A picked point gives distance
                // over reference: base (0,0,0), pick (6,8,0) and reference 5 give 10 / 5 = 2.
                if (value is double)
                    factor = (double)value;
                else if (value is gPoint)
                    factor = basePt.Distance3D((gPoint)value) / reference;
                else
                {
                    Document.RaiseActionError("CmdScale");
                    return false;
                }
            }
            else
            {
                try
                {
                    // Invariant culture makes '.' the decimal separator whatever the system locale
                    // is. Values that cannot be converted raise the error event.
                    factor = Convert.ToDouble(ScaleFactor, System.Globalization.CultureInfo.InvariantCulture);
                }
                catch
                {
                    Document.RaiseActionError("CmdScale");
                    return false;
                }
            }
            // Zero would collapse the selection to a point. A negative factor is accepted and
            // mirrors through the base point.
            if (factor == 0.0)
            {
                Document.RaiseActionError("CmdScale");
                return false;
            }
            // Only an explicit false keeps Z. Null or any non-bool value scales Z too.
            bool scaleZ = !(ScaleZDirection is bool) || (bool)ScaleZDirection;
            Matrix transformation = new Matrix();
            transformation.Multiply(Document.World2UserMatrix);
            // Moves the base point to the origin, scales, then moves back, all in user
            // coordinates. With base (2,0,0) and factor 3, the point (3,0,0) goes to (1,0,0), then
            // (3,0,0), then (5,0,0).
            transformation.TranslateMatrix(-basePt.x, -basePt.y, -basePt.z);
            transformation.ScaleMatrix(factor, factor, scaleZ ? factor : 1.0);
            transformation.TranslateMatrix(basePt.x, basePt.y, basePt.z);
            transformation.Multiply(Document.User2WorldMatrix);
            TransformPreviousSelection(transformation, "SCALE");
            Document.RaiseActionEnd("CmdScale");
            return true;
        }

        /// <summary>Inserts a block reference (the block's own z scale is ScaleX).</summary>
        public bool CmdInsert(object BlockName, object InsertionPoint, object ScaleX, object ScaleY, object angle)
        {
            // ScaleX is passed again as the Z scale, with FollowMode.None and null for the
            // following argument.
            return CmdInsert(BlockName, InsertionPoint, FollowMode.None, null, ScaleX, ScaleY, ScaleX, angle);
        }

        /// <summary>Inserts a block reference with its three scales.</summary>
        public bool CmdInsert(object BlockName, object InsertionPoint, object ScaleX, object ScaleY, object ScaleZ, object angle)
        {
            return CmdInsert(BlockName, InsertionPoint, FollowMode.None, null, ScaleX, ScaleY, ScaleZ, angle);
        }

        /// <summary>Writes the selection, or the block of that name, to a new drawing file.</summary>
        public bool CmdWriteBlock(object SelSetOrBlockName, object OriginPoint, object FileName)
        {
            return CmdWriteBlock(SelSetOrBlockName, OriginPoint, FileName, null);
        }

        /// <summary>
        /// Writes the selection, or the block of that name, to a new drawing file: copies of the
        /// figures moved so that OriginPoint (user coordinates; the block's origin for a block)
        /// comes to the origin. Version is passed to the save when it is a string.
        /// </summary>
        public bool CmdWriteBlock(object SelSetOrBlockName, object OriginPoint, object FileName, object Version)
        {
            if (Document == null || Document.RaiseActionStart("CmdWriteBlock"))
                return false;
            IEnumerable figures = null;
            gPoint origin = null;
            string blockName = SelSetOrBlockName as string;
            // A string is tried as a block name first. Only when no block matches does it go on to
            // CmdSelect, where it is looked up as a selection name.
            vdBlock block = blockName == null || IsObjectUser(blockName) ? null : Document.Blocks.FindName(blockName);
            if (block != null)
            {
                figures = block.Entities;
                // The block origin is used as stored. Only a picked or passed origin for a
                // selection is converted from user to world coordinates.
                origin = new gPoint(block.Origin);
            }
            else
            {
                if (!CmdSelect(SelSetOrBlockName))
                {
                    Document.RaiseActionError("CmdWriteBlock");
                    return false;
                }
                figures = Document.Selections.Add(PreviousSelectionName);
                origin = GetPointArgument(OriginPoint, "Base Point:");
                if (origin != null)
                    origin = Document.User2WorldMatrix.Transform(origin);
            }
            string file = FileName as string;
            // The version chosen in the dialog is used only when the caller gave none.
            if (IsObjectUser(FileName))
            {
                string version;
                file = Document.GetSaveFileNameDlg(null, out version);
                if (Version == null)
                    Version = version;
            }
            // A missing origin or an empty file name, such as from a cancelled dialog, fails
            // before any document is created.
            if (origin == null || string.IsNullOrEmpty(file))
            {
                Document.RaiseActionError("CmdWriteBlock");
                return false;
            }
            vdDocument target = new vdDocument(true);
            Matrix move = new Matrix();
            // For example, with origin (10,5,0) a figure at (12,5,0) is written at (2,0,0).
            move.TranslateMatrix(-origin.x, -origin.y, -origin.z);
            foreach (object o in figures)
            {
                vdFigure fig = o as vdFigure;
                // Deleted figures, which a block's entity list can still hold, are not written.
                if (fig == null || fig.Deleted)
                    continue;
                // The clone belongs to the target document, and only the clone is moved, so the
                // drawing's own figures stay where they are.
                vdFigure copy = fig.Clone(target) as vdFigure;
                if (copy == null)
                    continue;
                copy.Transformby(move);
                target.Model.Entities.AddItem(copy);
            }
            bool saved = Version is string ? target.SaveAs(file, null, (string)Version) : target.SaveAs(file);
            // The target is disposed whether or not the save succeeded. The result is checked
            // afterwards.
            target.Dispose();
            if (!saved)
            {
                Document.RaiseActionError("CmdWriteBlock");
                return false;
            }
            Document.RaiseActionEnd("CmdWriteBlock");
            return true;
        }
    }
}

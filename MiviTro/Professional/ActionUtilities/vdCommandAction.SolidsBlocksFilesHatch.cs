/*
 * Implements a group of interactive drawing commands on vdCommandAction: block insertion through a
 * dialog, cone and sphere polyfaces, external references, images, text and dimension styles,
 * making a block from a selection, file open/save/new, the hatch dialog, and distance and area
 * measurement. Most commands share one shape: a true return from RaiseActionStart vetoes the
 * command, each argument is either used as given or collected from the user through a prompt and
 * an interactive action, any failed step reports through RaiseActionError and returns false, and
 * success raises RaiseActionEnd. Static helpers ending in Ex wrap a new vdCommandAction around a
 * document and start a command with empty or null arguments. Points entered in user coordinates
 * are mapped to world coordinates through User2WorldMatrix, and document edits are wrapped in
 * named undo groups or made with undo recording pushed off.
 */
namespace MiviTro.Professional.ActionUtilities
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using MiviTro.Actions;
    using MiviTro.Geometry;
    using MiviTro.Professional.CommandActions;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.Dialogs;
    using MiviTro.Professional.Exceptions;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.Utilities;
    using MiviTro.Serialize;

    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction {

        /// <summary>
        /// Shared failure exit: it raises the error event for the given command name only when a
        /// document is attached, and always returns false, so a caller can end with a single return
        /// statement.
        /// </summary>
        private bool RaiseErrorAndFail(string commandName)
        {
            if (this.Document != null)
            {
                this.Document.RaiseActionError(commandName);
            }
            return false;
        }

        #region Insert
        /// <summary>
        /// Collects block insertion values through InsertBlockDialog and passes them to CmdInsert.
        /// An argument of the wrong type is replaced by the string "user" before the dialog opens,
        /// so a non-array point or scale, or a rotation that is not a boxed double, reaches the
        /// dialog as unset. Afterwards the dialog's scale array is split into three separate values
        /// and its point array becomes a gPoint, because that is the form CmdInsert is called with.
        /// </summary>
        public bool CmdInsertBlockDialog(string mblockname, bool isxref, object mInsertionpoint, object mscales, object mrotation) {
            // A true return from RaiseActionStart cancels the command before any dialog is shown
            // or anything is changed.
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdInsertBlockDialog")))
            {
                return false;
            }
            VdrawDialogs el1 = new VdrawDialogs(this.Document, this.Document.ActiveActionControl);
            string name = "";
            object insertionpoint = "user";
            object scales = "user";
            object rotation = "user";
            // A null block name or the literal "user" leaves the name empty, so the dialog opens
            // without a block chosen; any other string is passed on as the initial block name.
            if ((mblockname != null) && (mblockname != "user"))
            {
                name = mblockname;
            }
            if (mInsertionpoint is double[])
            {
                insertionpoint = mInsertionpoint;
            }
            if (mscales is double[])
            {
                scales = mscales;
            }
            if (mrotation is double)
            {
                rotation = mrotation;
            }
            // The dialog gets the prefilled values and hands back the user's choices in its
            // fields, which are read before the result is checked.
            InsertBlockDialog dialog = InsertBlockDialog.Show(this.Document, this.Document.ActiveActionControl, isxref, name, insertionpoint, scales, rotation);
            name = dialog.blockname;
            insertionpoint = dialog.insertionPoint;
            scales = dialog.scales;
            rotation = dialog.rotationAngle;
            // Any result other than OK, Cancel included, ends the command through the error event.
            if (dialog.DialogResult != DialogResult.OK)
            {
                if (this.Document != null)
                {
                    this.Document.RaiseActionError("CmdInsertBlockDialog");
                }
                return false;
            }
            object objx = "user";
            object objy = "user";
            object objz = "user";
            // A scale still held as the "user" string is passed on unchanged; an array must hold
            // at least three entries, e.g. {2, 2, 1} gives objx 2, objy 2 and objz 1.
            if (!(scales is string))
            {
                double[] dblScales = scales as double[];
                objx = dblScales[0];
                objy = dblScales[1];
                objz = dblScales[2];
            }
            object ptInsPnt = "user";
            // The insertion point is treated the same way: a three-element double array becomes a
            // gPoint, while a string stays "user".
            if (!(insertionpoint is string))
            {
                double[] dblPnt = insertionpoint as double[];
                ptInsPnt = new gPoint(dblPnt[0], dblPnt[1], dblPnt[2]);
            }
            // Whether the block was inserted depends only on CmdInsert; that result picks the end
            // or error event and is returned.
            bool blockInserted = this.CmdInsert(name, ptInsPnt, objx, objy, objz, rotation);
            if (blockInserted)
            {
                if (this.Document != null)
                {
                    this.Document.RaiseActionEnd("CmdInsertBlockDialog");
                    return blockInserted;
                }
                return blockInserted;
            }
            if (this.Document != null)
            {
                this.Document.RaiseActionError("CmdInsertBlockDialog");
            }
            return blockInserted;
        }

        /// <summary>
        /// Opens the insert dialog with nothing prefilled and the block treated as an ordinary
        /// block rather than an external reference.
        /// </summary>
        public bool CmdInsertBlockDialog()
        {
            return this.CmdInsertBlockDialog("user", false, "user", "user", "user");
        }
        #endregion

        #region Cone
        /// <summary>
        /// Starts CmdCone on a new command object for the document, with every argument null.
        /// </summary>
        public static void ConeEx(vdDocument doc) {
            new vdCommandAction(doc).CmdCone(null, null, null, null, null);
        }
        /// <summary>
        /// Builds a cone polyface. Center, base radius, top radius, height and segment count are
        /// read in that order, each taken from its argument unless IsObjectUser says it must be
        /// asked for. Both radii are picked with an ActionCircle around the chosen center, and the
        /// height as a distance from that center. Any failed pick ends through RaiseErrorAndFail
        /// before anything is created. Given values are unboxed directly, so a radius or height
        /// must be a boxed double and the segment count a boxed int, or the cast throws.
        /// </summary>
        public bool CmdCone(object CenterPoint, object BaseRadius, object TopRadius, object Height, object NumSegments) {
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdCone"))) {
                return false;
            }
            gPoint coneCenter;
            double coneBaseRadius = 0;
            double coneTopRadius = 0;
            double coneHeight = 0;
            int segmentCount = 0;
            if (IsObjectUser(CenterPoint)) {
                Prompt("Center Point:");
                StatusCode centerStatus = this.Document.ActionUtility.getUserPoint(out coneCenter);
                Prompt(null);
                if (centerStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdCone");
                }
            }
            else {
                coneCenter = CenterPoint as gPoint;
            }
            if (IsObjectUser(BaseRadius)) {
                Prompt("Base Radius:");
                ActionCircle baseRadiusPick = new ActionCircle(coneCenter, this.Document.ActiveLayOut);
                this.Document.ActionAdd(baseRadiusPick);
                StatusCode baseRadiusStatus = this.Document.ActionWaitToFinish(baseRadiusPick);
                Prompt(null);
                if (baseRadiusStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdCone");
                }
                // After a successful pick, the circle action's Value is unboxed as the base
                // radius.
                coneBaseRadius = (double)baseRadiusPick.Value;
            }
            else {
                coneBaseRadius = (double)BaseRadius;
            }
            if (IsObjectUser(TopRadius)) {
                Prompt("Top Radius:");
                ActionCircle topRadiusPick = new ActionCircle(coneCenter, this.Document.ActiveLayOut);
                this.Document.ActionAdd(topRadiusPick);
                StatusCode topRadiusStatus = this.Document.ActionWaitToFinish(topRadiusPick);
                Prompt(null);
                if (topRadiusStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdCone");
                }
                coneTopRadius = (double)topRadiusPick.Value;
            }
            else {
                coneTopRadius = (double)TopRadius;
            }
            if (IsObjectUser(Height)) {
                Prompt("Height:");
                // getUserDist returns an object; anything other than a boxed double counts as a
                // failed pick.
                object heightReply = this.Document.ActionUtility.getUserDist(coneCenter);
                Prompt(null);
                if (!(heightReply is double)) {
                    return this.RaiseErrorAndFail("CmdCone");
                }
                coneHeight = (double)heightReply;
            }
            else {
                coneHeight = (double)Height;
            }
            if (IsObjectUser(NumSegments)) {
                Prompt("Number Of Segments:");
                StatusCode segmentCountStatus = this.Document.ActionUtility.getUserInt(out segmentCount);
                Prompt(null);
                if (segmentCountStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdCone");
                }
            }
            else {
                segmentCount = (int)NumSegments;
            }
            // The cone is created around coneCenter in user coordinates and only then moved into
            // world coordinates by the transform built below.
            vdPolyface conePolyface = new vdPolyface();
            // Undo recording is pushed off while the polyface is created, given document defaults
            // and transformed, and PopEnable restores the earlier state before the cone is added
            // to the layout.
            this.Document.UndoHistory.PushEnable(false);
            conePolyface.SetUnRegisterDocument(this.Document);
            conePolyface.CreateCone(coneCenter, coneBaseRadius, coneTopRadius, coneHeight, segmentCount);
            conePolyface.setDocumentDefaults();
            // Multiplying a new Matrix by User2WorldMatrix builds the transform that is applied to
            // the cone.
            Matrix coneUserToWorld = new Matrix();
            coneUserToWorld.Multiply(this.Document.User2WorldMatrix);
            conePolyface.Transformby(coneUserToWorld);
            this.Document.UndoHistory.PopEnable();
            // Only the finished, transformed cone is added to the action layout's entities and
            // then drawn.
            this.Document.ActionLayout.Entities.AddItem(conePolyface);
            this.Document.ActionDrawFigure(conePolyface);
            if (this.Document != null) {
                this.Document.RaiseActionEnd("CmdCone");
            }
            return true;
        }

        #endregion
        #region Sphere
        /// <summary>
        /// Starts CmdSphere on a new command object for the document, with every argument null.
        /// </summary>
        public static void SphereEx(vdDocument doc) {
            new vdCommandAction(doc).CmdSphere(null, null, null, null);
        }
        /// <summary>
        /// Builds a sphere polyface the same way CmdCone builds a cone: center, radius, then
        /// vertical and horizontal segment counts, each given or asked for in that order, with any
        /// failed pick ending through RaiseErrorAndFail. The radius is picked with an ActionCircle
        /// around the center. The longitudinal count is prompted as vertical segments and the
        /// latitudinal count as horizontal segments.
        /// </summary>
        public bool CmdSphere(object Center, object Radius, object longitudinalsegs, object latitudinalsegs) {
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdSphere"))) {
                return false;
            }
            gPoint sphereCenter;
            double sphereRadius = 0;
            int verticalSegmentCount = 0;
            int horizontalSegmentCount = 0;
            if (IsObjectUser(Center)) {
                Prompt("Center Point:");
                StatusCode sphereCenterStatus = this.Document.ActionUtility.getUserPoint(out sphereCenter);
                Prompt(null);
                if (sphereCenterStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdSphere");
                }
            }
            else {
                sphereCenter = Center as gPoint;
            }
            if (IsObjectUser(Radius)) {
                Prompt("Radius:");
                ActionCircle sphereRadiusPick = new ActionCircle(sphereCenter, this.Document.ActiveLayOut);
                this.Document.ActionAdd(sphereRadiusPick);
                StatusCode sphereRadiusStatus = this.Document.ActionWaitToFinish(sphereRadiusPick);
                Prompt(null);
                if (sphereRadiusStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdSphere");
                }
                sphereRadius = (double)sphereRadiusPick.Value;
            }
            else {
                sphereRadius = (double)Radius;
            }
            if (IsObjectUser(longitudinalsegs)) {
                Prompt("Number Of Vertical Segments:");
                StatusCode verticalSegmentsStatus = this.Document.ActionUtility.getUserInt(out verticalSegmentCount);
                Prompt(null);
                if (verticalSegmentsStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdSphere");
                }
            }
            else {
                // A given segment count must be a boxed int; any other type makes the cast throw.
                verticalSegmentCount = (int)longitudinalsegs;
            }
            if (IsObjectUser(latitudinalsegs)) {
                Prompt("Number Of Horizontal Segments:");
                StatusCode horizontalSegmentsStatus = this.Document.ActionUtility.getUserInt(out horizontalSegmentCount);
                Prompt(null);
                if (horizontalSegmentsStatus != StatusCode.Success) {
                    return this.RaiseErrorAndFail("CmdSphere");
                }
            }
            else {
                horizontalSegmentCount = (int)latitudinalsegs;
            }
            // As with the cone, the sphere is created in user coordinates with undo recording
            // pushed off, then transformed to world coordinates before the state is restored.
            vdPolyface item = new vdPolyface();
            this.Document.UndoHistory.PushEnable(false);
            item.SetUnRegisterDocument(this.Document);
            item.CreateSphere(sphereCenter, sphereRadius, verticalSegmentCount, horizontalSegmentCount);
            item.setDocumentDefaults();
            Matrix sphereUserToWorld = new Matrix();
            sphereUserToWorld.Multiply(this.Document.User2WorldMatrix);
            item.Transformby(sphereUserToWorld);
            this.Document.UndoHistory.PopEnable();
            this.Document.ActionLayout.Entities.AddItem(item);
            // The new sphere is invalidated rather than drawn through ActionDrawFigure, leaving
            // its display to the next refresh.
            item.Invalidate();
            if (this.Document != null) {
                this.Document.RaiseActionEnd("CmdSphere");
            }
            return true;
        }

        #endregion
        #region Xref
        /// <summary>
        /// Starts CmdXref with a null option and name, which brings up the xref manager window
        /// first.
        /// </summary>
        public static void CmdXrefEx(vdDocument doc) {
            new vdCommandAction(doc).CmdXref(null, null, null, null, null, 0);
        }
        /// <summary>
        /// Runs one external reference operation chosen by an option letter: A attaches a drawing
        /// file as an xref block and inserts it, R reloads, D detaches, B binds and U unloads.
        /// Attach works on this document's blocks, while the other options act on the top-most
        /// document's ExternalReferences. The option branches run inside the undo group "XREF", and
        /// the shared result decides between the end and error events. An unknown letter leaves the
        /// result false.
        /// </summary>
        public bool CmdXref(string CommandOption, string XrefName, object InsertionPoint, object Scales, object RotationAngle, short ToBack) {
            // A null or whitespace option shows the xref manager for the document before the start
            // event. The method then continues: a null option is rejected by the next check, and a
            // whitespace option matches no letter.
            if (CommandOption == null || string.IsNullOrWhiteSpace(CommandOption))
            {
                frmXrefManager.Show(Document);
            }
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdXref"))) {
                return false;
            }
            if (((null == CommandOption) || (null == CommandOption))) {
                if ((this.Document != null)) {
                    this.Document.RaiseActionError("CmdXref");
                }
                return false;
            }
            if (((null == XrefName) || (null == XrefName))) {
                if ((this.Document != null)) {
                    this.Document.RaiseActionError("CmdXref");
                }
                return false;
            }
            bool xrefSucceeded = false;
            // Uppercasing with the invariant culture makes "a" and "A" select the same branch
            // whatever the current culture is.
            string xrefOption = CommandOption.ToUpper(CultureInfo.InvariantCulture);
            // This opens the XREF undo group. It is closed after the option branches, or before
            // the exception when attach is refused.
            this.Document.UndoHistory.StoreUndoGroup(true, "XREF");
            if ((xrefOption == "A")) {
                // The block is named after the file without its extension, e.g. a path ending in
                // "plan.dwg" gives the block name "plan".
                string xrefBlockName = MiviTro.Professional.Utilities.vdGlobals.GetFileNameWithoutExtension(XrefName);
                vdBlock xrefBlock = this.Document.Blocks.FindName(xrefBlockName);
                // An ordinary block that already has this name is reused only when it is marked
                // deleted, in which case it is revived. A live one makes attach close the undo
                // group and throw vdGeneralException.
                if (((null != xrefBlock) && !(xrefBlock.IsXref))) {
                    if (xrefBlock.Deleted) {
                        xrefBlock.Deleted = false;
                    }
                    else {
                        this.Document.UndoHistory.StoreUndoGroup(false, "XREF");
                        throw new vdGeneralException("Cannot attach , Blockname present.");
                    }
                }
                if ((null == xrefBlock)) {
                    xrefBlock = this.Document.Blocks.Add(xrefBlockName);
                }
                // The block is pointed at the file. When the referenced document is available
                // through ExternalReference, its base point becomes the block origin.
                xrefBlock.ExternalReferencePath = XrefName;
                xrefBlock.Deleted = false;
                if ((null != xrefBlock.ExternalReference)) {
                    xrefBlock.Origin = xrefBlock.ExternalReference.BasePoint;
                }
                object xrefScaleX = "user";
                object xrefScaleY = "user";
                // Only a double array is used for scale, and only its first two entries. When both
                // are exactly 1, they are replaced by the factor getInsUnitScale gives for the
                // referenced drawing's InsUnits, e.g. a factor of 25.4 sets both scales to 25.4.
                if ((Scales is double[])) {
                    xrefScaleX = ((double[])Scales)[0];
                    xrefScaleY = ((double[])Scales)[1];
                    if (((xrefScaleX.Equals(1d) && xrefScaleY.Equals(1d)) && (null != xrefBlock.ExternalReference))) {
                        double xrefUnitScale = this.Document.getInsUnitScale(xrefBlock.ExternalReference.InsUnits);
                        xrefScaleX = xrefUnitScale;
                        xrefScaleY = xrefUnitScale;
                    }
                }
                // The block is inserted with the X and Y scales only; the insert's result becomes
                // the attach result.
                xrefSucceeded = this.CmdInsert(xrefBlock.Name, InsertionPoint, xrefScaleX, xrefScaleY, RotationAngle);
                // When ToBack is nonzero, the last entity in the layout's list order is taken to
                // be the new insert. If it is not a vdInsert of this block, attach is reported as
                // failed. Any vdInsert found there is reordered through ChangeOrder with true.
                if ((ToBack != 0)) {
                    vdInsert objA = null;
                    if (xrefSucceeded) {
                        objA = this.Document.ActionLayout.Entities.ListPosition.Last() as vdInsert;
                        if (((objA == null) || !ReferenceEquals(objA.Block, xrefBlock))) {
                            xrefSucceeded = false;
                        }
                    }
                    if ((objA != null)) {
                        this.Document.ActionLayout.Entities.ChangeOrder(objA, true);
                    }
                }
            }
            else if ((xrefOption == "R")) {
                // Reloads the named reference and invalidates the active render so the view is
                // redrawn. Reload is always counted as a success.
                this.Document.TopMostDocumet.ExternalReferences.ReloadDocument(XrefName);
                this.Document.ActiveRender.Invalidate(false);
                xrefSucceeded = true;
            }
            else if ((xrefOption == "D")) {
                // With "*", every referenced document is detached. File names are first collected
                // into detachNames, with each name added only once, so the ExternalReferences
                // collection is not changed while it is being enumerated.
                if ((XrefName == "*")) {
                    StringArray detachNames = new StringArray();
                    foreach (vdDocument detachRefDocument in this.Document.TopMostDocumet.ExternalReferences) {
                        string detachFileName = MiviTro.Professional.Utilities.vdGlobals.GetFileName(detachRefDocument.FileName);
                        if (!detachNames.Contains(detachFileName, true)) {
                            detachNames.AddItem(detachFileName);
                        }
                    }
                    foreach (string detachName in detachNames) {
                        // The result is true once at least one name has been detached.
                        xrefSucceeded = (this.Document.TopMostDocumet.ExternalReferences.DetachDocument(detachName) | xrefSucceeded);
                    }
                }
                else {
                    xrefSucceeded = this.Document.TopMostDocumet.ExternalReferences.DetachDocument(XrefName);
                }
                // The view is invalidated only when something was actually detached.
                if (xrefSucceeded) {
                    this.Document.ActiveRender.Invalidate(false);
                }
            }
            else if ((xrefOption == "B")) {
                // With "*", binding follows the same pattern as detaching: unique file names are
                // collected first, then each is bound, and the result is true if any bind
                // succeeds.
                if ((XrefName == "*")) {
                    StringArray bindNames = new StringArray();
                    foreach (vdDocument bindRefDocument in this.Document.TopMostDocumet.ExternalReferences) {
                        string bindFileName = MiviTro.Professional.Utilities.vdGlobals.GetFileName(bindRefDocument.FileName);
                        if (!bindNames.Contains(bindFileName, true)) {
                            bindNames.AddItem(bindFileName);
                        }
                    }
                    foreach (string bindName in bindNames) {
                        xrefSucceeded = (this.Document.TopMostDocumet.ExternalReferences.BindDocument(bindName) | xrefSucceeded);
                    }
                }
                else {
                    xrefSucceeded = this.Document.TopMostDocumet.ExternalReferences.BindDocument(XrefName);
                }
            }
            else if ((xrefOption == "U")) {
                // Unload is always counted as a success and triggers a redraw.
                this.Document.TopMostDocumet.ExternalReferences.UnloadDocument(XrefName);
                this.Document.ActiveRender.Invalidate(false);
                xrefSucceeded = true;
            }
            // Closes the XREF undo group before the end or error event is raised.
            this.Document.UndoHistory.StoreUndoGroup(false, "XREF");
            if (xrefSucceeded) {
                if ((this.Document != null)) {
                    this.Document.RaiseActionEnd("CmdXref");
                }
            }
            else if ((this.Document != null)) {
                this.Document.RaiseActionError("CmdXref");
            }
            return xrefSucceeded;
        }

        #endregion
        #region Image
        /// <summary>
        /// An empty file name makes the string overload of CmdImage open an image file dialog, and
        /// the null insertion point means the placement is asked for.
        /// </summary>
        public static void ImageEx(vdDocument doc) {
            vdCommandAction imageCommand = new vdCommandAction(doc);
            imageCommand.CmdImage("", null);
        }
        /// <summary>
        /// Places a prepared vdImage. The image and its ImageDefinition must both exist, or the
        /// command fails. The insertion point is in user coordinates, either given or chosen by
        /// dragging the image. It is converted to world coordinates and stored before the image is
        /// updated, invalidated and added to the layout.
        /// </summary>
        public bool CmdImage(vdImage image, object InsertionPoint) {
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdImage"))) {
                return false;
            }
            if (((image != null) && (null != image.ImageDefinition))) {
                gPoint imageInsertionPoint;
                // A temporary selection holding only the image, with events frozen and no add
                // checks, gives the drag action something to move as a translation.
                vdSelection dragSelection = new vdSelection();
                dragSelection.FreezeEvents = true;
                dragSelection.AddItem(image, false, vdSelection.AddItemCheck.Nochecking);
                if (IsObjectUser(InsertionPoint)) {
                    Prompt("Insertion Point:");
                    // The drag starts from the world origin expressed in user coordinates, and its
                    // Value is read as a point.
                    ActionGetTranfromSelection dragAction = new ActionGetTranfromSelection(this.Document.World2UserMatrix.Transform(new gPoint()), this.Document.ActiveLayOut, dragSelection, ActionTransformParameter.Translation);
                    dragAction.ValueTypeProp = BaseAction.valueType.POINT;
                    this.Document.ActionAdd(dragAction);
                    StatusCode dragStatus = this.Document.ActionWaitToFinish(dragAction);
                    Prompt(null);
                    // The drag counts only when the action succeeded and its Value is a gPoint;
                    // anything else fails.
                    if (((dragStatus != StatusCode.Success) || !(dragAction.Value is gPoint))) {
                        return this.RaiseErrorAndFail("CmdImage");
                    }
                    imageInsertionPoint = new gPoint((gPoint)dragAction.Value);
                }
                else {
                    imageInsertionPoint = InsertionPoint as gPoint;
                }
                // A given InsertionPoint is read as a gPoint in user coordinates, so a value of
                // another type becomes null here.
                image.InsertionPoint = this.Document.User2WorldMatrix.Transform(imageInsertionPoint);
                image.Update();
                image.Invalidate();
                this.Document.ActionLayout.Entities.AddItem(image);
                if ((this.Document != null)) {
                    this.Document.RaiseActionEnd("CmdImage");
                }
                return true;
            }
            return this.RaiseErrorAndFail("CmdImage");
        }

        /// <summary>
        /// Resolves an image file to an image definition, creates a vdImage for it, and passes that
        /// image to the other overload for placement. A null FileName fails at once. An empty
        /// FileName opens a file dialog, and a null reply from the dialog fails.
        /// </summary>
        public bool CmdImage(string FileName, object InsertionPoint) {
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdImage"))) {
                return false;
            }
            string imagePath = "";
            if (((null != FileName) && (null != FileName))) {
                if ((FileName == "")) {
                    imagePath = this.Document.GetOpenImageFileDlg();
                    if ((null == imagePath)) {
                        return this.RaiseErrorAndFail("CmdImage");
                    }
                }
                else {
                    imagePath = FileName;
                }
                // When FindFullPathName matches but FindFullPathFileName does not, a new
                // definition is added under a suffixed name. When both match, the second match is
                // reused.
                vdImageDef imageDef = this.Document.Images.FindFullPathName(imagePath);
                if ((null != imageDef)) {
                    vdImageDef samePathDef = this.Document.Images.FindFullPathFileName(imagePath);
                    if ((null == samePathDef)) {
                        string imageBaseName = MiviTro.Professional.Utilities.vdGlobals.GetFileNameWithoutExtension(imagePath);
                        string imageDefName = imageBaseName;
                        // The suffix search tries base_1 through base_999 and stops at the first
                        // name not in use, e.g. "logo" with "logo_1" taken gives "logo_2".
                        for (int nameSuffix = 1; (nameSuffix < 1000); nameSuffix++) {
                            imageDefName = (imageBaseName + "_" + Convert.ToString(nameSuffix));
                            if ((null == this.Document.Images.FindName(imageDefName))) {
                                break;
                            }
                        }
                        imageDef = this.Document.Images.Add(imageDefName, imagePath);
                        imageDef.ActiveFrame = 0;
                    }
                    else {
                        imageDef = samePathDef;
                    }
                }
                else {
                    // No existing definition: the path is added directly, and a null return ends
                    // the command as a failure.
                    imageDef = this.Document.Images.Add(imagePath);
                    if ((null == imageDef)) {
                        return this.RaiseErrorAndFail("CmdImage");
                    }
                }
                vdImage item = new vdImage();
                item.SetUnRegisterDocument(this.Document);
                item.setDocumentDefaults();
                item.ImageDefinition = imageDef;
                // The scale defaults to 1. When the definition has a PDFImageSize, white is made
                // transparent, the transparent display flag is set, and the scale becomes that
                // size's x value.
                item.ImageScale = 1;
                if ((item.ImageDefinition.PDFImageSize != (gPoint)null)) {
                    imageDef.Transparency = System.Drawing.Color.White;
                    item.Display |= VdConstImg.VdImageTransparent;
                    item.ImageScale = item.ImageDefinition.PDFImageSize.x;
                }
                // The new image is transformed by User2WorldMatrix before the placement overload
                // sets its insertion point.
                item.Transformby(this.Document.User2WorldMatrix);
                // The placement overload raises its own events; this overload's success depends
                // only on its result.
                if (this.CmdImage(item, InsertionPoint)) {
                    if ((this.Document != null)) {
                        this.Document.RaiseActionEnd("CmdImage");
                    }
                    return true;
                }
            }
            return this.RaiseErrorAndFail("CmdImage");
        }

        #endregion
        #region TextStyle
        /// <summary>
        /// Calls CmdTextStyle with an empty style name, which opens the text style dialog.
        /// </summary>
        public static void CmdTextStyleDialogEx(vdDocument doc) {
            new vdCommandAction(doc).CmdTextStyle("", null, null, null);
        }
        /// <summary>
        /// A null or empty style name opens frmTextStyle, and an OK result ends the command as a
        /// success. Otherwise the name must be a string, the font file a non-empty string, and both
        /// Height and Width boxed doubles of zero or more. If so, a text style is added inside the
        /// undo group "TEXTSTYLE" with the font and height set. Any other input, e.g. Height given
        /// as the int 5, ends as an error.
        /// </summary>
        public bool CmdTextStyle(object StyleName, object FontFileName, object Height, object Width) {
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdTextStyle"))) {
                return false;
            }
            if (((StyleName == null) || ((StyleName is string) && ((((string)StyleName)) == "")))) {
                if ((frmTextStyle.Show(this.Document) == DialogResult.OK)) {
                    if ((this.Document != null)) {
                        this.Document.RaiseActionEnd("CmdTextStyle");
                    }
                    return true;
                }
                if ((this.Document != null)) {
                    this.Document.RaiseActionError("CmdTextStyle");
                }
                return false;
            }
            if ((StyleName is string)) {
                string textStyleName = (string)StyleName;
                if ((((FontFileName is string) && (null != FontFileName)) && ((((string)FontFileName)) != ""))) {
                    string textStyleFont = (string)FontFileName;
                    if ((((Height is double) && (((double)Height) >= 0))) && (((Width is double) && (((double)Width) >= 0))))
                    {
                        double textStyleHeight = (double)Height;
                        double textStyleWidth = (double)Width;
                        this.Document.UndoHistory.StoreUndoGroup(true, "TEXTSTYLE");
                        // The font file and height are set before Update and setDocumentDefaults
                        // run on the new style.
                        vdTextstyle newTextStyle = this.Document.TextStyles.Add(textStyleName);
                        newTextStyle.FontFile = textStyleFont;
                        newTextStyle.Height = textStyleHeight;
                        newTextStyle.Update();
                        newTextStyle.setDocumentDefaults();
                        this.Document.UndoHistory.StoreUndoGroup(false, "TEXTSTYLE");
                        if ((this.Document != null)) {
                            this.Document.RaiseActionEnd("CmdTextStyle");
                        }
                        return true;
                    }
                }
            }
            if ((this.Document != null)) {
                this.Document.RaiseActionError("CmdTextStyle");
            }
            return false;
        }

        #endregion
        #region DimStyle
        public static void CmdDimStyleDialogEx(vdDocument doc) {
            new vdCommandAction(doc).CmdDimStyleDialog();
        }

        /// <summary>
        /// Shows frmDimStyle. An OK result raises the end event, and any other result raises the
        /// error event.
        /// </summary>
        public bool CmdDimStyleDialog()
        {
            if ((this.Document != null) && this.Document.RaiseActionStart("CmdDimStyleDialog"))
            {
                return false;
            }
            if (frmDimStyle.Show(this.Document) == DialogResult.OK)
            {
                if (this.Document != null)
                {
                    this.Document.RaiseActionEnd("CmdDimStyleDialog");
                }
                return true;
            }
            if (this.Document != null)
            {
                this.Document.RaiseActionError("CmdDimStyleDialog");
            }
            return true;
        }

        #endregion
        #region MakeBlock
        /// <summary>
        /// Starts CmdMakeBlock with every argument null.
        /// </summary>
        public static void MakeBlockEx(vdDocument doc) {
            new vdCommandAction(doc).CmdMakeBlock(null, null, null);
        }
        /// <summary>
        /// Makes a block from selected figures. The name is given or typed, and a name already used
        /// by an xref block is refused. The base point, in user coordinates, becomes the block
        /// origin in world coordinates. Once CmdSelect succeeds, the block's entities are cleared
        /// and refilled from the selection, and the originals are marked deleted, all inside the
        /// undo group "BLOCK".
        /// </summary>
        public bool CmdMakeBlock(object BlockName, object InsertionPoint, object SelectionSet) {
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdMakeBlock"))) {
                return false;
            }
            vdBlock newBlock;
            gPoint blockBasePoint;
            gPoint origin;
            string makeBlockName;
            if (IsObjectUser(BlockName)) {
                Prompt("Block Name:");
                makeBlockName = this.Document.ActionUtility.getUserString();
                Prompt(null);
                // A null or empty typed name cancels the command.
                if (((makeBlockName == null) || (makeBlockName == ""))) {
                    return this.RaiseErrorAndFail("CmdMakeBlock");
                }
            }
            else {
                makeBlockName = (string)BlockName;
            }
            newBlock = this.Document.Blocks.FindName(makeBlockName);
            // The command continues only when no block has this name or the existing one is not an
            // xref; otherwise it ends in an error.
            if (((newBlock == null) || !(newBlock.IsXref))) {
                if (IsObjectUser(InsertionPoint)) {
                    Prompt("Insertion Point:");
                    StatusCode basePointStatus = this.Document.ActionUtility.getUserPoint(out blockBasePoint);
                    Prompt(null);
                    if (basePointStatus != StatusCode.Success) {
                        return this.RaiseErrorAndFail("CmdMakeBlock");
                    }
                }
                else {
                    blockBasePoint = InsertionPoint as gPoint;
                }
                origin = this.Document.User2WorldMatrix.Transform(blockBasePoint);
                // If CmdSelect fails, nothing has been changed and the command ends in an error.
                if (this.CmdSelect(SelectionSet)) {
                    this.Document.UndoHistory.StoreUndoGroup(true, "BLOCK");
                    newBlock = this.Document.Blocks.Add(makeBlockName);
                    newBlock.Entities.EraseAll();
                    newBlock.Origin = origin;
                    // The selection named VDRAW_PREVIOUS_SELSET is read as the set of picked
                    // figures.
                    vdSelection previousSelection = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                    // blockReferences is built over the block's entity list and the picked set. A
                    // figure is passed to AddReference only when GetNewAddedOfItem has nothing for
                    // it yet, so no figure is added twice.
                    ResolveReferenceObjects blockReferences = new ResolveReferenceObjects(newBlock.Entities, previousSelection, 0);
                    foreach (vdFigure selectedFigure in previousSelection) {
                        if ((null == blockReferences.GetNewAddedOfItem(selectedFigure))) {
                            blockReferences.AddReference(selectedFigure, false, false);
                        }
                        // Each original is invalidated, marked Deleted and updated, so it is taken
                        // out of the drawing once its copy is in the block.
                        selectedFigure.Invalidate();
                        selectedFigure.Deleted = true;
                        selectedFigure.Update();
                    }
                    newBlock.Update();
                    newBlock.setDocumentDefaults();
                    previousSelection.Invalidate();
                    // The picked set is invalidated and emptied after the block is finished.
                    previousSelection.RemoveAll();
                    this.Document.UndoHistory.StoreUndoGroup(false, "BLOCK");
                    if ((this.Document != null)) {
                        this.Document.RaiseActionEnd("CmdMakeBlock");
                    }
                    return true;
                }
            }
            return this.RaiseErrorAndFail("CmdMakeBlock");
        }
        #endregion
        #region Open
        /// <summary>
        /// Asks for a file through GetOpenFileNameDlg. A null reply leaves the document as it is;
        /// otherwise the file is opened and the view redrawn.
        /// </summary>
        public static void OpenEx(vdDocument doc) {
            object objx = doc.GetOpenFileNameDlg(0, "", 0);
            if ((objx == null)) {
                return;
            }
            string openFileName = (string)objx;
            doc.Open(openFileName);
            doc.Redraw(false);
        }
        #endregion
        #region SaveAs
        public static bool SaveAsEx(vdDocument doc) {
            string saveFormat = "";
            // The dialog returns the path, or null on cancel, and passes the chosen format through
            // saveFormat.
            string saveFileName = doc.GetSaveFileNameDlg(doc.FileName, out saveFormat);
            if ((null == saveFileName)) {
                return false;
            }
            return doc.SaveAs(saveFileName, null, saveFormat);
        }

        #endregion
        #region Save
        /// <summary>
        /// A document with an empty FileName goes through the Save As dialog; otherwise it is saved
        /// to its current file name.
        /// </summary>
        public static bool SaveEx(vdDocument doc) {
            bool result = false;
            if ((doc.FileName == "")) {
                result = SaveAsEx(doc);
            }
            else {
                result = doc.SaveAs(doc.FileName);
            }
            return result;
        }
        #endregion
        #region NewFile
        /// <summary>
        /// Resets the document with New and redraws the view.
        /// </summary>
        public static void NewEx(vdDocument doc) {
            doc.New();
            doc.Redraw(false);
        }
        #endregion
        #region BHatch
        public static void bhatchEx(vdDocument doc) {
            new vdCommandAction(doc).bHatch();
        }
		/// <summary>
		/// Opens the hatch dialog for this document's active action control, passing null as the
		/// first argument.
		/// </summary>
		public void bHatch() 
		{
			frmGetHatchDialog.Show(null, this.Document, this.Document.ActiveActionControl);
		}

        #endregion
        #region GetDistance
        /// <summary>
        /// Measures a distance and shows the result in a message box.
        /// </summary>
        public static void GetDistanceEx(vdDocument doc) {
            new vdCommandAction(doc).cmdDistance();
        }
        /// <summary>
        /// Measures between two picked points: a first point, then a distance from it read through
        /// getUserDist. distance stays 0 unless both picks succeed. Every exit after the start
        /// check raises the end event, and the bool result tells whether a distance was measured.
        /// With showdialogresult, the localized "Distance" label and the value formatted by the
        /// document's linear units are shown.
        /// </summary>
        public bool cmdDistance(bool showdialogresult, out double distance) {
            gPoint firstDistancePoint = null;
            distance = 0;
            if (((this.Document != null) && this.Document.RaiseActionStart("cmdDistance"))) {
                return false;
            }
            Prompt("Select First Point:");
            StatusCode firstPointStatus = this.Document.ActionUtility.getUserPoint(out firstDistancePoint);
            Prompt(null);
            // The first pick is judged by whether a point came back, not by firstPointStatus.
            if ((null != firstDistancePoint)) {
                Prompt("Select Second Point:");
                object pickedDistance = this.Document.ActionUtility.getUserDist(firstDistancePoint);
                Prompt(null);
                if ((null != pickedDistance)) {
                    if (showdialogresult) {
                        MessageBox.Show(GlobalizedDictionary.Dictionary["Distance"] + " : " + Document.lunits.FormatLength((double)pickedDistance));
                    }
                    // A non-null reply is unboxed as a double.
                    distance = (double)pickedDistance;
                    if ((this.Document != null)) {
                        this.Document.RaiseActionEnd("cmdDistance");
                    }
                    return true;
                }
                if ((this.Document != null)) {
                    this.Document.RaiseActionEnd("cmdDistance");
                }
                return false;
            }
            if ((this.Document != null)) {
                this.Document.RaiseActionEnd("cmdDistance");
            }
            return false;
        }

        /// <summary>
        /// Measures with the message box shown and ignores the measured value.
        /// </summary>
        public void cmdDistance() {
            double distance = 0;
            cmdDistance(true, out distance);
        }
        #endregion
        #region Area 2
        /// <summary>
        /// Reports the area and length of a figure, in points (P) or entity (E) mode. A vdCurve
        /// gives its own area and length. A vdPolyhatch gives sums over every curve of every
        /// boundary loop, e.g. loops with areas 10 and 4 give an area of 14. A vd3DFace gives an
        /// area only, so length stays 0. A null figure or any other type ends in an error with both
        /// outputs still 0.
        /// </summary>
        public bool CmdArea(object type, object fig, out double area, out double length) {
            area = 0;
            length = 0;
            if (((this.Document != null) && this.Document.RaiseActionStart("CmdArea"))) {
                return false;
            }
            string areaMode = "";
            vdFigure areaFigure = null;
            if (IsObjectUser(type)) {
                Prompt("(P)oints / (E)ntity [(E)ntity]:");
                // Each accepted entry lists a full word followed by short forms, with Entity as
                // the default. The answer is then compared only with the full words "Points" and
                // "Entity".
                this.Document.ActionUtility.SetAcceptedStringValues(new string[] { "Points;P;p", "Entity;E;e" }, "Entity");
                string areaAnswer = this.Document.ActionUtility.getUserString();
                Prompt(null);
                if ((areaAnswer == null))
                {
                    return this.RaiseErrorAndFail("CmdArea");
                }
                if ((areaAnswer == "Points"))
                {
                    areaMode = "P";
                }
                else
                {
                    if ((areaAnswer != "Entity"))
                    {
                        return this.RaiseErrorAndFail("CmdArea");
                    }
                    areaMode = "E";
                }
            }
            else if (!(type is string) || (!(((string)type).ToUpper(CultureInfo.InvariantCulture) == "P") && !(((string)type).ToUpper(CultureInfo.InvariantCulture) == "E")))
            {
                return this.RaiseErrorAndFail("CmdArea");
            }
            else
            {
                areaMode = ((string)type).ToUpper(CultureInfo.InvariantCulture);
            }
            if (IsObjectUser(fig))
            {
                if ((areaMode == "E"))
                {
                    Prompt("Select a Figure");
                    gPoint entityPickPoint;
                    StatusCode entityPickStatus = this.Document.ActionUtility.getUserEntity(out areaFigure, out entityPickPoint, vdDocument.LockLayerMethodEnum.EnableAll);
                    Prompt(null);
                    if (entityPickStatus != StatusCode.Success)
                    {
                        return this.RaiseErrorAndFail("CmdArea");
                    }
                }
                else
                {
                    if (!(areaMode == "P"))
                    {
                        return this.RaiseErrorAndFail("CmdArea");
                    }
                    // In points mode the figure comes from getUserPolyline. If that returns null,
                    // every type check below fails and the command ends in an error.
                    areaFigure = getUserPolyline();
                }
            }
            else
            {
                // A given fig that is not a vdFigure becomes null and leads to the same error.
                areaFigure = fig as vdFigure;
            }
            vdCurve areaCurve = areaFigure as vdCurve;
            if ((null != areaCurve))
            {
                area = areaCurve.Area();
                length = areaCurve.Length();
            }
            else
            {
                vdPolyhatch areaHatch = areaFigure as vdPolyhatch;
                if ((null != areaHatch))
                {
                    area = 0;
                    length = 0;
                    foreach (vdCurves boundaryLoop in areaHatch.PolyCurves) {
                        foreach (vdCurve loopCurve in boundaryLoop) {
                            area += loopCurve.Area();
                            length += loopCurve.Length();
                        }
                    }
                }
                else
                {
                    vd3DFace areaFace = areaFigure as vd3DFace;
                    if ((null == areaFace))
                    {
                        return this.RaiseErrorAndFail("CmdArea");
                    }
                    area = areaFace.Area();
                }
            }
            if ((this.Document != null))
            {
                this.Document.RaiseActionEnd("CmdArea");
            }
            return true;
        }

        #endregion
        #region Slice
        /// <summary>
        /// Starts CmdSlice on a new command object with every argument null.
        /// </summary>
        public static void SliceEx(vdDocument doc) {
            new vdCommandAction(doc).CmdSlice(null, null, null, null);
        }
        #endregion

    }
}

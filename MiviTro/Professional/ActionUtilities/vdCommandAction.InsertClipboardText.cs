using System;
using System.Runtime.InteropServices;
using MiviTro.Actions;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using System.Security.Permissions;
using System.Windows.Forms;
using System.IO;
using System.Drawing;
using Microsoft.Win32;

namespace MiviTro.Professional.ActionUtilities
{
    /// <summary>
    /// Provides command-style methods for performing actions on a MiviTro Professional document.
    /// </summary>
    /// <remarks>
    /// The <see cref="vdCommandAction"/> class exposes high-level and interactive routines that
    /// execute drawing, editing, clipboard, text, and general document commands using
    /// the <see cref="ActionUtility"/> system.
    /// 
    /// These routines emulate classic MiviTro command-line behaviors and integrate with
    /// <see cref="vdDocument"/> event handling, snapping, undo history, and rendering within
    /// the Professional object model.
    ///
    /// This class is primarily used for automation scripting, COM interoperability, and
    /// internal action execution where both programmatic and user-driven execution are required.
    /// </remarks>
    /// <example>
    /// <code lang="cs">
    /// vdCommandAction cmd = new vdCommandAction(myDocument);
    /// cmd.CmdInsert("A$C338FC658"); // require user for insertion point
    /// cmd.CmdClipCopy(null); // use last selection
    /// cmd.CmdText(null, null);
    /// </code>
    /// </example>
    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
    {
        /// <summary>
        /// Inserts a block reference (<see cref="vdInsert"/>) into the active document space,
        /// optionally using interactive point and scale input.
        /// </summary>
        /// <param name="BlockName">
        /// The block name to insert.  
        /// If the block name is not specified, the method will prompt the user interactively,
        /// and set the value with String value otherwise set as vdAction.USER.  
        ///
        /// <para>
        /// When restored from a file, <paramref name="BlockName"/> should be of type
        /// <see cref="vdInsert.BlockName"/>.
        /// </para>
        /// </param>
        /// <param name="InsertionPoint">
        /// The insertion point in world coordinates.  
        /// If <c>null</c>, the user will select the point interactively.
        /// </param>
        /// <param name="followMode">
        /// Defines the type of input used for setting the insertion point
        /// (e.g., point, angle, or geometry reference follower).
        /// </param>
        /// <param name="FollowTarget">
        /// The target used for following when <paramref name="followMode"/> indicates
        /// a geometric reference input.
        /// </param>
        /// <param name="ScaleX">
        /// The X-axis scale factor.  
        /// If empty, the user will be prompted interactively.
        /// </param>
        /// <param name="ScaleY">
        /// The Y-axis scale factor.  
        /// If empty, the user will be prompted interactively.
        /// </param>
        /// <param name="ScaleZ">
        /// The Z-axis scale factor.  
        /// If empty, the user will be prompted interactively.
        /// </param>
        /// <param name="angle">
        /// The insertion rotation angle in radians (relative to the X-axis).  
        /// If empty, the user will be prompted interactively.
        /// </param>
        /// <returns>
        ///   <c>false</c>, if the action was canceled  
        ///   <c>true</c>, if the block was successfully inserted.
        /// </returns>
        /// <remarks>
        /// Unlike the legacy vDraw insert command, this method does not require drag-mode
        /// settings and is fully interactive at every stage of execution.  
        ///
        /// Each parameter may be specified programmatically (for example via COM or macros)
        /// or omitted to enable dynamic interactive input within the drawing document.
        ///
        /// The block insertion point is transformed using the current 
        /// <see cref="vdDocument.User2WorldMatrix"/> matrix.
        /// </remarks>
        /// <example>
        /// <code lang="cs">
        /// // Insert block "A$C57B37214" with full user input
        /// vdCommandAction cmd = new vdCommandAction(document);
        /// cmd.CmdInsert("A$C57B37214", null, null, null, null, null, null);
        /// </code>
        /// </example>
        public bool CmdInsert(object BlockName, object InsertionPoint, FollowMode followMode,
            object FollowTarget, object ScaleX, object ScaleY, object ScaleZ, object angle)
        {
            if (Document == null)
                return false;

            if (Document.RaiseActionStart("CmdInsert"))
                return false;

            gPoint Origin = new gPoint();

            // The undo group is opened before anything is prompted or created. Both the success
            // path and ExitWithError close it.
            Document.UndoHistory.StoreUndoGroup(true, "INSERT");
            if (IsObjectUser(BlockName))
            {
                Prompt("Block Name:");
                BlockName = Document.ActionUtility.getUserString();
                Prompt(null);
                // A canceled prompt returns null, and an empty name ends the command as well.
                if (BlockName == null)
                    goto ExitWithError;
                if ((string)BlockName == "")
                    goto ExitWithError;
            }
            else
                BlockName = (string)BlockName;

            // A preview insert is created first, with unit scale and zero rotation. The
            // interactive transform actions below need an entity in the selection to drag. If the
            // block cannot be created, control falls through to ExitWithError.
            vdInsert p = CreateInsertObject(new gPoint(), (string)BlockName, 1.0, 1.0, 0.0);
            if (p != null)
            {
                double XScaleFactor = 1.0, YsCaleFactor = 1.0, ZScaleFactor = 1.0, RotAngle = 0.0;

                if (InsertionPoint != null && InsertionPoint is gPoint)
                    Origin = (gPoint)InsertionPoint;

                if (ScaleX is double)
                    XScaleFactor = (double)ScaleX;

                if (ScaleY is double)
                    YsCaleFactor = (double)ScaleY;

                if (ScaleZ is double)
                    ZScaleFactor = (double)ScaleZ;

                if (angle is double)
                    RotAngle = (double)angle;

                // The block's insert-unit scale multiplies every user scale factor. For example, a
                // factor of 2 with InsUnitScale 25.4 gives Xscale 50.8.
                double InsUnitScale = p.Block.InsUnitScale;

                // The full property set is rebuilt from the local variables every time, and then
                // Transformby is applied. Each rebuild therefore transforms values taken from the
                // locals, not the result of an earlier transform.
                p.InitializeProperties();
                p.setDocumentDefaults();
                p.InsertionPoint = Origin;
                p.Xscale = XScaleFactor * InsUnitScale;
                p.Yscale = YsCaleFactor * InsUnitScale;
                p.Zscale = ZScaleFactor * InsUnitScale;
                p.Rotation = RotAngle;
                p.Transformby(Document.User2WorldMatrix);
                // Attributes are cleared and recreated on every rebuild, so one insert never ends
                // up with two sets of default attributes.
                p.Attributes.RemoveAll();
                p.CreateDefaultAttributes();
                // After each rebuild, the preview shown by the next interactive step reflects the
                // values collected so far.
                p.Update();

                vdSelection SelSet = new vdSelection();
                // The selection only carries the preview entity into the transform actions. Its
                // events are frozen so that adding the item does not raise selection
                // notifications.
                SelSet.FreezeEvents = true;
                SelSet.AddItem(p, false, vdSelection.AddItemCheck.Nochecking);

                // The point is picked by dragging the preview insert. The bounding action lets the
                // pick follow a curve, using followMode and FollowTarget.
                if (IsObjectUser(InsertionPoint))
                {
                    ActionGetTranfromSelection getTrans = new ActionGetTranfromSelection(new gPoint(), Document.ActiveLayOut,
                        SelSet, ActionTransformParameter.Translation);
                    getTrans.ValueTypeProp = BaseAction.valueType.POINT;
                    getTrans.SetBoundingAction(BoundingAction.ActionCreate("Select bounding curve:", followMode, FollowTarget, Document,
                    getTrans, SelSet));
                
                    Prompt("Insertion Point:");

                    Document.ActionAdd(getTrans);

                    StatusCode Code = Document.ActionWaitToFinish(getTrans, true);
                    Prompt(null);
                    // Cancel, or any value other than a point, ends the command.
                    if ((Code != StatusCode.Success) || (!(getTrans.Value is gPoint)))
                        goto ExitWithError;

                    // The picked point is copied, so later changes to the action's value do not
                    // move Origin.
                    Origin = new gPoint((gPoint)getTrans.Value);

                    p.InitializeProperties();
                    p.setDocumentDefaults();
                    p.InsertionPoint = Origin;
                    p.Xscale = XScaleFactor * InsUnitScale;
                    p.Yscale = YsCaleFactor * InsUnitScale;
                    p.Zscale = ZScaleFactor * InsUnitScale;
                    p.Rotation = RotAngle;
                    p.Transformby(Document.User2WorldMatrix);
                    p.Attributes.RemoveAll();
                    p.CreateDefaultAttributes();
                    p.Update();
                }
                else
                {
                    // When the point is not a user request, it must be a gPoint. Any other type
                    // ends the command.
                    Origin = InsertionPoint as gPoint;
                    if (Origin == null)
                        goto ExitWithError;

                    p.InitializeProperties();
                    p.setDocumentDefaults();
                    p.InsertionPoint = Origin;
                    p.Xscale = XScaleFactor * InsUnitScale;
                    p.Yscale = YsCaleFactor * InsUnitScale;
                    p.Zscale = ZScaleFactor * InsUnitScale;
                    p.Rotation = RotAngle;
                    p.Transformby(Document.User2WorldMatrix);
                    p.Attributes.RemoveAll();
                    p.CreateDefaultAttributes();
                    p.Update();
                }

                // A single uniform-scale prompt is used only when all three arguments are the user
                // marker and are the same object instance, because == on object compares
                // references. Otherwise X, Y and Z are asked for separately.
                if (IsObjectUser(ScaleX) && IsObjectUser(ScaleY) && IsObjectUser(ScaleZ) && ScaleX == ScaleY && ScaleX == ScaleZ)
                {
                    // A default value, when present, is shown in angle brackets in the prompt. It
                    // is also accepted as a typed answer through SetAcceptedStringValues.
                    object vDefValue = GetUserDefaultValueDouble(ScaleX);
                    if (vDefValue != null)
                        Prompt(string.Format("Scale Factor:<{0}>", vDefValue.ToString()));
                    else
                        Prompt("Scale Factor:");

                    // The drag is aligned with the current rotation, so scaling follows the
                    // block's rotated axes.
                    ActionGetTranfromSelection actionScale = new ActionGetTranfromSelection(Origin, Document.ActiveLayOut,
                       SelSet, ActionTransformParameter.ScaleXY, new Vector(RotAngle));
        
                    // The scale reference length is 1.0. A picked point is read as a distance from
                    // Origin.
                    actionScale.SetScaleMode(Document.ActionScaleMode, 1.0);
                    actionScale.SetAcceptedStringValues(null, vDefValue);
                    Document.ActionAdd(actionScale);

                    StatusCode Code = Document.ActionWaitToFinish(actionScale, true);
                    Prompt(null);

                    if (Code != StatusCode.Success)
                        goto ExitWithError;

                    if (actionScale.Value is gPoint)
                    {
                        // A picked point sets the scale to its 3D distance from Origin. For
                        // example, Origin (0,0,0) and a pick at (3,4,0) give a scale of 5 on all
                        // three axes.
                        double vv = gPoint.Distance3D(Origin, (gPoint)actionScale.Value);
                        YsCaleFactor = vv;
                        XScaleFactor = vv;
                        ZScaleFactor = vv;

                        p.InitializeProperties();
                        p.setDocumentDefaults();
                        p.InsertionPoint = Origin;
                        p.Xscale = XScaleFactor * InsUnitScale;
                        p.Yscale = YsCaleFactor * InsUnitScale;
                        p.Zscale = ZScaleFactor * InsUnitScale;
                        p.Rotation = RotAngle;
                        p.Transformby(Document.User2WorldMatrix);
                        p.Attributes.RemoveAll();
                        p.CreateDefaultAttributes();
                        p.Update();
                    }
                    else if (actionScale.Value is double)
                    {
                        double vv = (double)actionScale.Value;
                        YsCaleFactor = vv;
                        XScaleFactor = vv;
                        ZScaleFactor = vv;

                        p.InitializeProperties();
                        p.setDocumentDefaults();
                        p.InsertionPoint = Origin;
                        p.Xscale = XScaleFactor * InsUnitScale;
                        p.Yscale = YsCaleFactor * InsUnitScale;
                        p.Zscale = ZScaleFactor * InsUnitScale;
                        p.Rotation = RotAngle;
                        p.Transformby(Document.User2WorldMatrix);
                        p.Attributes.RemoveAll();
                        p.CreateDefaultAttributes();
                        p.Update();
                    }
                    else
                        goto ExitWithError;
                }
                else
                {
                    /*Scale In X */
                    if (IsObjectUser(ScaleX))
                    {
                        object vDefValue = GetUserDefaultValueDouble(ScaleX);

                        if (vDefValue != null)
                            Prompt(string.Format("Scale Factor X:<{0}>", vDefValue.ToString()));
                        else
                            Prompt("Scale Factor X:");

                        ActionGetTranfromSelection actionScale = new ActionGetTranfromSelection(Origin, Document.ActiveLayOut,
                           SelSet, ActionTransformParameter.ScaleX, new Vector(RotAngle));

                        actionScale.SetScaleMode(Document.ActionScaleMode, 1.0);
                        actionScale.SetAcceptedStringValues(null, vDefValue);
                        Document.ActionAdd(actionScale);

                        StatusCode Code = Document.ActionWaitToFinish(actionScale, true);
                        Prompt(null);

                        if (Code != StatusCode.Success)
                            goto ExitWithError;

                        if (actionScale.Value is gPoint)
                        {
                            // Only the X factor changes here. Y and Z keep their current values.
                            XScaleFactor = gPoint.Distance3D(Origin, (gPoint)actionScale.Value);

                            p.InitializeProperties();
                            p.setDocumentDefaults();
                            p.InsertionPoint = Origin;
                            p.Xscale = XScaleFactor * InsUnitScale;
                            p.Yscale = YsCaleFactor * InsUnitScale;
                            p.Zscale = ZScaleFactor * InsUnitScale;
                            p.Rotation = RotAngle;
                            p.Transformby(Document.User2WorldMatrix);
                            p.Attributes.RemoveAll();
                            p.CreateDefaultAttributes();
                            p.Update();
                        }
                        else if (actionScale.Value is double)
                        {
                            XScaleFactor = (double)actionScale.Value;


                            p.InitializeProperties();
                            p.setDocumentDefaults();
                            p.InsertionPoint = Origin;
                            p.Xscale = XScaleFactor * InsUnitScale;
                            p.Yscale = YsCaleFactor * InsUnitScale;
                            p.Zscale = ZScaleFactor * InsUnitScale;
                            p.Rotation = RotAngle;
                            p.Transformby(Document.User2WorldMatrix);
                            p.Attributes.RemoveAll();
                            p.CreateDefaultAttributes();
                            p.Update();
                        }
                        else
                            goto ExitWithError;
                    }
                    else
                        XScaleFactor = (double)ScaleX;

                    /* Scale vALUE in Y*/
                    if (IsObjectUser(ScaleY))
                    {
                        object vDefValue = GetUserDefaultValueDouble(ScaleY);
                        if (vDefValue != null)
                            Prompt(string.Format("Scale Factor Y:<{0}>", vDefValue.ToString()));
                        else
                            Prompt("Scale Factor Y:");

                        ActionGetTranfromSelection actionScale = new ActionGetTranfromSelection(Origin, Document.ActiveLayOut,
                           SelSet, ActionTransformParameter.ScaleY, new Vector(RotAngle));

                        actionScale.SetScaleMode(Document.ActionScaleMode, 1.0);
                        actionScale.SetAcceptedStringValues(null, vDefValue);
                        Document.ActionAdd(actionScale);

                        StatusCode Code = Document.ActionWaitToFinish(actionScale, true);
                        Prompt(null);

                        if (Code != StatusCode.Success)
                            goto ExitWithError;

                        if (actionScale.Value is gPoint)
                        {
                            // Only the Y factor changes here. X and Z keep their current values.
                            YsCaleFactor = gPoint.Distance3D(Origin, (gPoint)actionScale.Value);

                            p.InitializeProperties();
                            p.setDocumentDefaults();
                            p.InsertionPoint = Origin;
                            p.Xscale = XScaleFactor * InsUnitScale;
                            p.Yscale = YsCaleFactor * InsUnitScale;
                            p.Zscale = ZScaleFactor * InsUnitScale;
                            p.Rotation = RotAngle;
                            p.Transformby(Document.User2WorldMatrix);
                            p.Attributes.RemoveAll();
                            p.CreateDefaultAttributes();
                            p.Update();
                        }
                        else if (actionScale.Value is double)
                        {
                            YsCaleFactor = (double)actionScale.Value;

                            p.InitializeProperties();
                            p.setDocumentDefaults();
                            p.InsertionPoint = Origin;
                            p.Xscale = XScaleFactor * InsUnitScale;
                            p.Yscale = YsCaleFactor * InsUnitScale;
                            p.Zscale = ZScaleFactor * InsUnitScale;
                            p.Rotation = RotAngle;
                            p.Transformby(Document.User2WorldMatrix);
                            p.Attributes.RemoveAll();
                            p.CreateDefaultAttributes();
                            p.Update();
                        }
                        else
                            goto ExitWithError;
                    }
                    else
                        YsCaleFactor = (double)ScaleY;

                    /* Scale vALUE in Z*/
                    if (IsObjectUser(ScaleZ))
                    {
                        object vDefValue = GetUserDefaultValueDouble(ScaleZ);
                        if (vDefValue != null)
                            Prompt(string.Format("Scale Factor Z:<{0}>", vDefValue.ToString()));
                        else
                            Prompt("Scale Factor Z:");

                        ActionGetTranfromSelection actionScale = new ActionGetTranfromSelection(Origin, Document.ActiveLayOut,
                           SelSet, ActionTransformParameter.ScaleY, new Vector(RotAngle));

                        actionScale.SetScaleMode(Document.ActionScaleMode, 1.0);
                        actionScale.SetAcceptedStringValues(null, vDefValue);
                        Document.ActionAdd(actionScale);
                        StatusCode Code = Document.ActionWaitToFinish(actionScale, true);
                        Prompt(null);

                        if (Code != StatusCode.Success)
                            goto ExitWithError;

                        if (actionScale.Value is gPoint)
                        {
                            // Only the Z factor changes here. X and Y keep their current values.
                            ZScaleFactor = gPoint.Distance3D(Origin, (gPoint)actionScale.Value);
                            p.InitializeProperties();
                            p.setDocumentDefaults();
                            p.InsertionPoint = Origin;
                            p.Xscale = XScaleFactor * InsUnitScale;
                            p.Yscale = YsCaleFactor * InsUnitScale;
                            p.Zscale = ZScaleFactor * InsUnitScale;
                            p.Rotation = RotAngle;
                            p.Transformby(Document.User2WorldMatrix);
                            p.Attributes.RemoveAll();
                            p.CreateDefaultAttributes();
                            p.Update();
                        }
                        else if (actionScale.Value is double)
                        {
                            ZScaleFactor = (double)actionScale.Value;
                            p.InitializeProperties();
                            p.setDocumentDefaults();
                            p.InsertionPoint = Origin;
                            p.Xscale = XScaleFactor * InsUnitScale;
                            p.Yscale = YsCaleFactor * InsUnitScale;
                            p.Zscale = ZScaleFactor * InsUnitScale;
                            p.Rotation = RotAngle;
                            p.Transformby(Document.User2WorldMatrix);
                            p.Attributes.RemoveAll();
                            p.CreateDefaultAttributes();
                            p.Update();
                        }
                        else
                            goto ExitWithError;
                    }
                    else
                        ZScaleFactor = (double)ScaleZ;
                }
                /*Angle value*/
                if (IsObjectUser(angle))
                {
                    object vDefValue = GetUserDefaultValueDouble(angle);
                    if (vDefValue != null)
                        Prompt(string.Format("Rotation Angle:<{0}>", Document.aunits.FormatAngle((double)vDefValue)));
                    else
                        Prompt("Rotation Angle:");

                    ActionGetTranfromSelection actionAngle = new ActionGetTranfromSelection(Origin, Document.ActiveLayOut,
                        SelSet, ActionTransformParameter.Direction);

                    actionAngle.SetAcceptedStringValues(null, vDefValue);
                    Document.ActionAdd(actionAngle);

                    StatusCode Code = Document.ActionWaitToFinish(actionAngle, true);
                    Prompt(null);

                    if (Code != StatusCode.Success)
                        goto ExitWithError;

                    if (actionAngle.Value is gPoint)
                    {
                        // A picked point sets the rotation to the angle from Origin to that point.
                        RotAngle = Globals.GetAngle(Origin, (gPoint)actionAngle.Value);

                        p.InitializeProperties();
                        p.setDocumentDefaults();
                        p.InsertionPoint = Origin;
                        p.Xscale = XScaleFactor * InsUnitScale;
                        p.Yscale = YsCaleFactor * InsUnitScale;
                        p.Zscale = ZScaleFactor * InsUnitScale;
                        p.Rotation = RotAngle;
                        p.Transformby(Document.User2WorldMatrix);
                        p.Attributes.RemoveAll();
                        p.CreateDefaultAttributes();
                        p.Update();
                    }
                    else if (actionAngle.Value is double)
                    {
                        RotAngle = (double)actionAngle.Value;
                        p.InitializeProperties();
                        p.setDocumentDefaults();
                        p.InsertionPoint = Origin;
                        p.Xscale = XScaleFactor * InsUnitScale;
                        p.Yscale = YsCaleFactor * InsUnitScale;
                        p.Zscale = ZScaleFactor * InsUnitScale;
                        p.Rotation = RotAngle;
                        p.Transformby(Document.User2WorldMatrix);
                        p.Attributes.RemoveAll();
                        p.CreateDefaultAttributes();
                        p.Update();
                    }
                    else
                        goto ExitWithError;
                }
                else
                    RotAngle = (double)angle;

                // Undo recording is turned off while the final properties are written to the new
                // object. Only the later AddItem to the layout entities then goes into the
                // "INSERT" undo group, not every property assignment.
                Document.UndoHistory.PushEnable(false);

                // The insert is detached from document registration before its final setup. It is
                // registered again when it is added to the layout entities.
                p.SetUnRegisterDocument(Document);
                p.InitializeProperties();
                p.setDocumentDefaults();
                p.InsertionPoint = Origin;
                p.Xscale = XScaleFactor * InsUnitScale;
                p.Yscale = YsCaleFactor * InsUnitScale;
                p.Zscale = ZScaleFactor * InsUnitScale;
                p.Rotation = RotAngle;
                p.Transformby(Document.User2WorldMatrix);
                p.Attributes.RemoveAll();
                p.CreateDefaultAttributes();
                p.Update();

                // PopEnable must pair with the PushEnable above. Any early exit between them would
                // leave undo recording turned off.
                Document.UndoHistory.PopEnable();

                // Adding the insert to the layout's entities is the step the undo group records.
                Document.ActionLayout.Entities.AddItem(p);

                // This closes the undo group opened at the start of the method. Every exit after
                // StoreUndoGroup(true, ...) must reach a matching StoreUndoGroup(false, ...), here
                // or at ExitWithError.
                Document.UndoHistory.StoreUndoGroup(false, "INSERT");
                // Only the new insert is drawn, not the whole view.
                Document.ActionDrawFigure(p);

                Document.RaiseActionEnd("CmdInsert");
                return true;
            }
        // This is reached on cancel, bad input, or when the insert could not be created. It skips
        // RaiseActionEnd and reports an error instead.
        ExitWithError:
            if (Document != null)
            {
                // This closes the "INSERT" undo group on a failed or canceled run, so an open
                // group is never left behind.
                Document.UndoHistory.StoreUndoGroup(false, "INSERT");
                Document.RaiseActionError("CmdInsert");
            }

            return false;
        }
        /// <summary> 
        /// Copies all selected entitie to clipboard.
        /// <para>
        /// Copies the last selection content from the specified document to the Windows clipboard.  
        /// If the selection set is empty, the document drawing area itself will be copied instead.
        /// </para>
        /// <code lang="cs">
        ///   vdCommandAction.ClipCopyEx(myDocument); // clip current document selection or document itself.
        /// </code>
        /// </summary> 
        /// <param name="doc">Document that contains the selection set</param>
        public static void ClipCopyEx(vdDocument doc)
        {
            vdCommandAction openCmd = new vdCommandAction(doc);
            openCmd.CmdClipCopy(null);
        }
        /// <summary>
        /// Copies the last selection to the clipboard using the specified base point.
        /// <para>The active selection is copied using the chosen base point reference.</para>
        /// <para><c>null</c>, or <see cref="vdSelection.SelectionSet_Last"/> the last selection set is used.</para>
        /// <para>If there are no entities in the last selection set, the drawing area itself is copied.</para>
        /// <code lang="cs">
        /// // Copies the last selection set with base point at the center of the selection bounding box
        /// new vdCommandAction(doc).CmdClipCopy(null, 5);
        /// </code>
        /// </summary>
        /// <param name="SelectionSet">Selection set to copy or null/vdSelection.SelectionSet_Last to use the last selection.</param>
        /// <param name="BasePoint">
        /// Base point reference for copying:
        /// <list type="bullet">
        /// <item><term>1</term><description>BottomLeft</description></item>
        /// <item><term>2</term><description>Bottom</description></item>
        /// <item><term>3</term><description>BottomRight</description></item>
        /// <item><term>4</term><description>Left</description></item>
        /// <item><term>5</term><description>Center</description></item>
        /// <item><term>6</term><description>Right</description></item>
        /// <item><term>7</term><description>TopLeft</description></item>
        /// <item><term>8</term><description>Top</description></item>
        /// <item><term>9</term><description>TopRight</description></item>
        /// </list>
        /// </param>
        /// <returns>
        /// <c>false</c>, if the action was canceled  <c>true</c>, if the selected entities were copied successfully.
        /// </returns>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipCopy(object SelectionSet, int BasePoint)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdClipCopy"))
                    return false;
            }

            // CmdSelect decides between the two paths. On success, the entities come from the
            // named previous selection set.
            if (CmdSelect(SelectionSet))
            {
                // The same named set, "VDRAW_PREVIOUS_SELSET", is read again by CmdClipCut to
                // erase exactly what was copied.
                vdSelection dxfout = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                MiviTro.Geometry.Box box = dxfout.GetBoundingBox();
                // The bounding-box center is the base point unless BasePoint picks another spot.
                // Values outside 1–9 also fall back to the center.
                MiviTro.Geometry.gPoint basePoint = box.MidPoint;
                switch (BasePoint)
                {
                    case 1:
                        basePoint = box.Min;
                        break;
                    case 2:
                        // This is the bottom middle. X is taken from the center, and Y and Z from
                        // the lower edge.
                        basePoint = new gPoint(box.MidPoint.x, box.Bottom, box.LowerRight.z);
                        break;
                    case 3:
                        basePoint = box.LowerRight;
                        break;
                    case 4:
                        basePoint = new gPoint(box.Left, box.MidPoint.y, box.MidPoint.z);
                        break;
                    case 5:
                        basePoint = box.MidPoint;
                        break;
                    case 6:
                        basePoint = new gPoint(box.Right, box.MidPoint.y, box.MidPoint.z);
                        break;
                    case 7:
                        basePoint = box.UpperLeft;
                        break;
                    case 8:
                        // This is the top middle. X is taken from the center, Y from the top edge,
                        // and Z from the maximum.
                        basePoint = new gPoint(box.MidPoint.x, box.UpperLeft.y, box.ZMax);
                        break;
                    case 9:
                        basePoint = box.Max;
                        break;
                    default:
                        basePoint = box.MidPoint;
                        break;
                }

                // The document's preview size is the fallback when no clipboard image size is
                // stored under the current user.
                string defVal = Document.FileProperties.ImagePreviewSize.Width.ToString();
                string defVal2 = Document.FileProperties.ImagePreviewSize.Height.ToString();
                // int.Parse throws on a stored value that is not an integer. An exception here
                // does not reach RaiseActionError.
                int imageWidth = int.Parse(vdGlobals.getuservalue(Registry.CurrentUser, "ClipImageWidth", defVal));
                int imageHeight = int.Parse(vdGlobals.getuservalue(Registry.CurrentUser, "ClipImageHeight", defVal2));
                // The entities are written in user coordinates, relative to the chosen base point.
                // The image size and clipboard format go with them.
                Clipboard.SetDataObject(dxfout.ToDataObject(Document.World2UserMatrix, basePoint, new Size(imageWidth, imageHeight), Document.FileProperties.ClipboardFormat));
                if (Document != null)
                    Document.RaiseActionEnd("CmdClipCopy");
                return true;
            }
            else // Check For drawing Area copy
            {
                // When the selection path fails, the rendered off-screen bitmap is copied instead.
                // With no memory bitmap, the command ends in the error path.
                if (Document.GlobalRenderProperties.GraphicsContext.MemoryBitmap != null)
                {
                    DataObject oDataObject = new DataObject();
                    // The bitmap is saved to a temporary stream only to get its bytes. A second
                    // stream is built over that same array below.
                    MemoryStream memoryBitmapStream = new MemoryStream();
                    Document.GlobalRenderProperties.GraphicsContext.MemoryBitmap.Save(memoryBitmapStream, System.Drawing.Imaging.ImageFormat.Bmp);
                    byte[] arr = memoryBitmapStream.ToArray();
                    memoryBitmapStream.Close();
                    // The array holds a complete BMP file. Its first 14 bytes are the BMP file
                    // header, and the clipboard DIB format starts at the bitmap info header that
                    // follows, so the header is skipped. For example, a 1,000-byte array becomes a
                    // 986-byte stream that starts at offset 14.
                    memoryBitmapStream = new MemoryStream(arr, 14, arr.Length - 14);
                    oDataObject.SetData(DataFormats.Dib, memoryBitmapStream);
                    Clipboard.SetDataObject(oDataObject);
                    if (Document != null)
                        Document.RaiseActionEnd("CmdClipCopy");
                    return true;
                }
            }
            if (Document != null)
                Document.RaiseActionError("CmdClipCopy");
            return false;
        }
        /// <summary>
        /// Copies the last selection to the clipboard using the specified base point position.
        /// <para>The active selection is copied using the chosen base point reference.</para>
        /// </summary>
        /// <param name="SelectionSet">Selection set to copy or null/vdSelection.SelectionSet_Last to use the last selection.</param>
        /// <param name="BasePoint">
        /// Base point position (not transformed ) for copying or null.
        /// </param>
        /// <returns>
        ///   <c>false</c>, if the action was canceled  
        ///   <c>true</c>, if the selected entities were copied successfully.
        /// </returns>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipCopy(object SelectionSet, object BasePoint)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdClipCopy"))
                    return false;
            }

            if (CmdSelect(SelectionSet))
            {
                gPoint basePoint = null;
                vdSelection dxfout = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                if (IsObjectUser(BasePoint))
                {
                    Prompt("From Point:");

                    // A canceled pick ends the command, and nothing is put on the clipboard.
                    StatusCode code = Document.ActionUtility.getUserPoint(out basePoint);
                    Prompt(null);
                    if (code != StatusCode.Success)
                        goto ExitWithError;
                }
                else
                {
                    basePoint = BasePoint as gPoint;
                    if (basePoint == null)
                        goto ExitWithError;
                }

                // An explicit or picked base point is given in user coordinates, so it is moved to
                // world coordinates before export. The export then applies World2UserMatrix.
                basePoint = Document.User2WorldMatrix.Transform(basePoint);

                string defVal = Document.FileProperties.ImagePreviewSize.Width.ToString();
                string defVal2 = Document.FileProperties.ImagePreviewSize.Height.ToString();
                int imageWidth = int.Parse(vdGlobals.getuservalue(Registry.CurrentUser, "ClipImageWidth", defVal));
                int imageHeight = int.Parse(vdGlobals.getuservalue(Registry.CurrentUser, "ClipImageHeight", defVal2));

                Clipboard.SetDataObject(dxfout.ToDataObject(Document.World2UserMatrix, basePoint, new Size(imageWidth, imageHeight), Document.FileProperties.ClipboardFormat));
                if (Document != null)
                    Document.RaiseActionEnd("CmdClipCopy");
                return true;
            }
        ExitWithError:
            if (Document != null)
                Document.RaiseActionError("CmdClipCopy");
            return false;
        }
        /// <summary>
        /// Copies the last selection set to the clipboard.
        /// <para>
        /// Copies the last selection content from the specified document to the Windows clipboard
        /// using the center of the selection bounding box as the base point.
        /// If the selection set is empty, the document drawing area itself will be copied instead.
        /// </para>
        /// </summary>
        /// <param name="SelectionSet">
        /// The selection set to copy. Use <c>null</c> or 
        /// <see cref="vdSelection.SelectionSet_Last"/> to copy the last entities selection set.<br/>
        /// If the selection set is empty, the drawing area will be copied instead.
        /// </param>
        /// <returns>
        /// <c>false</c>, if the action was canceled  
        /// <c>true</c>, if the selected entities were copied successfully.
        /// </returns>
        /// <example>
        /// <code lang="cs">
        ///   new vdCommandAction(doc).CmdClipCopy(null);; // clip last SelectionSet or drawing itself
        /// </code>
        /// </example>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipCopy(object SelectionSet)
        {
            // With no base point given, copying uses 5, the bounding-box center.
            return CmdClipCopy(SelectionSet, 5);
        }
        
        /// <summary> 
        /// Cuts all selected entitie to clipboard.
        /// <para>
        /// Copies the last selection content from the specified document to the Windows clipboard.  
        /// If the selection set is empty, the document drawing area itself will be copied instead.
        /// </para>
        /// <code lang="cs">
        ///   vdCommandAction.ClipCutEx(myDocument); // clip current document selection or document itself.
        /// </code>
        /// </summary> 
        /// <param name="doc">Document that contains the selection set</param>
        public static void ClipCutEx(vdDocument doc)
        {
            vdCommandAction openCmd = new vdCommandAction(doc);
            openCmd.CmdClipCut(null);
        }
        /// <summary>
        /// Cuts the last selection to the clipboard using the specified base point.
        /// <para>The selection is copied to the clipboard and removed from the drawing.</para>
        /// </summary>
        /// <param name="SelectionSet">Selection set to cut or <c>null</c> to use the last selection.</param>
        /// <param name="BasePoint">
        /// Base point reference:
        /// <list type="bullet">
        /// <item><term>1</term><description>BottomLeft</description></item>
        /// <item><term>2</term><description>Bottom</description></item>
        /// <item><term>3</term><description>BottomRight</description></item>
        /// <item><term>4</term><description>Left</description></item>
        /// <item><term>5</term><description>Center</description></item>
        /// <item><term>6</term><description>Right</description></item>
        /// <item><term>7</term><description>TopLeft</description></item>
        /// <item><term>8</term><description>Top</description></item>
        /// <item><term>9</term><description>TopRight</description></item>
        /// </list>
        /// </param>
        /// <returns>
        /// <c>false</c>, if the action was canceled  
        /// <c>true</c>, if the selected entities were cut successfully.
        /// </returns>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipCut(object SelectionSet, int BasePoint)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdClipCut"))
                    return false;
            }

            // The cut succeeds only if the copy succeeded. Entities are never erased when nothing
            // reached the clipboard.
            if (CmdClipCopy(SelectionSet, BasePoint))
            {
                vdSelection sset = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                // This erases the set the copy just exported.
                CmdErase(sset);

                if (Document != null)
                    Document.RaiseActionEnd("CmdClipCut");
                return true;
            }

            if (Document != null)
                Document.RaiseActionError("CmdClipCut");
            return false;
        }
        /// <summary>
        /// Cuts the last selection to the clipboard using the specified base point position.
        /// <para>The selection is copied to the clipboard and removed from the drawing.</para>
        /// </summary>
        /// <param name="SelectionSet">Selection set to cut or <c>null</c> to use the last selection.</param>
        /// <param name="BasePoint">Base point position (not transformed).</param>
        /// <returns>
        /// <c>false</c>, if the action was canceled  
        /// <c>true</c>, if the selected entities were cut successfully.
        /// </returns>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipCut(object SelectionSet, object BasePoint)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdClipCut"))
                    return false;
            }

            if (CmdClipCopy(SelectionSet, BasePoint))
            {
                vdSelection sset = Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                CmdErase(sset);

                if (Document != null)
                    Document.RaiseActionEnd("CmdClipCut");
                return true;
            }

            if (Document != null)
                Document.RaiseActionError("CmdClipCut");
            return false;
        }
        /// <summary>
        /// Cuts the specified selection set to the Windows clipboard.
        /// <para>The selected entities are copied to the clipboard and then removed from the drawing.</para>
        /// </summary>
        /// <param name="SelectionSet">
        /// The selection set to cut. Use <c>null</c> or 
        /// <see cref="vdSelection.SelectionSet_Last"/> to cut the most recent selection.
        /// </param>
        /// <returns>
        /// <c>false</c>, if the action was canceled  
        /// <c>true</c>, if the selected entities were cut successfully.
        /// </returns>
        /// <example>
        /// <code lang="cs">
        ///   new vdCommandAction(doc).CmdClipCut(null); // cuts the last selection set
        /// </code>
        /// </example>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipCut(object SelectionSet)
        {
            // With no base point given, cutting uses 5, the bounding-box center.
            return CmdClipCut(SelectionSet, 5);
        }

        /// <summary> 
        /// Paste  from clipboard all entitie to clipboard.
        /// <para>
        /// Pastes all entities from the Windows clipboard into the specified document.
        /// </para>
        /// <code lang="cs">
        ///   vdCommandAction.ClipPasteEx(myDocument); // paste entities to current document ioyr prompts for insertion insertion point.
        /// </code>
        /// </summary> 
        /// <param name="doc">Document that contains the selection set</param>
        public static void ClipPasteEx(vdDocument doc)
        {
            vdCommandAction openCmd = new vdCommandAction(doc);
            openCmd.CmdClipPaste(null);
        }
        /// <summary>
        /// Pastes all entities from the Windows clipboard into the document.
        /// <para>
        /// The pasted content is added as a block that can be inserted interactively at the selected point.
        /// </para>
        /// </summary>
        /// <param name="InsertionPoint">
        /// The insertion point in world coordinates.  
        /// If <c>null</c>, the user will select the point interactively.
        /// </param>
        /// <returns>
        /// <c>false</c>, if the action was canceled  
        /// <c>true</c>, if the clipboard entities were pasted successfully.
        /// </returns>
        [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.OwnClipboard)]
        public bool CmdClipPaste(object InsertionPoint)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdClipPaste"))
                    return false;
            }

            // Clipboard content is loaded into a separate document first, and then merged into
            // this one as a new block.
            vdDocument cpyDoc = new vdDocument(true);
            // The new document takes the open flags of the top-level document as well, so loading
            // from the clipboard uses the same options.
            cpyDoc.Openflags = cpyDoc.Openflags | Document.TopMostDocumet.Openflags;
            cpyDoc.InternalSetOwner(Document);
            cpyDoc.SetDocument(Document, false);

            // Progress events from the temporary document are passed on to this document while it
            // loads. They are unhooked right after loading so that the temporary document holds no
            // handler into this command.
            cpyDoc.OnProgress += new ProgressEventHandler(doc_OnProgress);
            cpyDoc.OnProgressStart += new ProgressStartEventHandler(doc_OnProgressStart);
            cpyDoc.OnProgressStop += new ProgressStopEventHandler(doc_OnProgressStop);

            bool loaded = cpyDoc.LoadFromClipboard();

            cpyDoc.OnProgress -= new ProgressEventHandler(doc_OnProgress);
            cpyDoc.OnProgressStart -= new ProgressStartEventHandler(doc_OnProgressStart);
            cpyDoc.OnProgressStop -= new ProgressStopEventHandler(doc_OnProgressStop);

            if (!loaded)
            {
                // A failed load frees the temporary document at once, and the command ends in the
                // error path.
                cpyDoc.Dispose();
                cpyDoc = null;
            }

            if (cpyDoc != null)
            {
                Document.UndoHistory.StoreUndoGroup(true, "CLIPPASTE");
                // The clipboard entities become a new block whose name is unique in the block
                // table. A repeated paste therefore never overwrites an earlier one.
                MiviTro.Professional.vdPrimaries.vdBlock block =
                    Document.Blocks.AddFromDocument(Document.Blocks.getUniqueTableName("VDCLIP_6_"), cpyDoc,
                    vdDocument.MergeTablesFlags.CreateNew);

                // The temporary document is no longer needed once its content has been merged into
                // the block.
                cpyDoc.Dispose();

                bool res = false;
                if (block != null)
                {
                    // The block is inserted at unit scale with zero rotation. Only the insertion
                    // point may be prompted for.
                    res = CmdInsert(block.Name, InsertionPoint, 1.0, 1.0, 0.0);
                }

                // The paste undo group is closed whether or not the insert succeeded.
                Document.UndoHistory.StoreUndoGroup(false, "CLIPPASTE");

                if (res)
                {
                    if (Document != null)
                        Document.RaiseActionEnd("CmdClipPaste");
                    return true;
                }
            }

            if (Document != null)
                Document.RaiseActionError("CmdClipPaste");
            return false;
        }

        private void doc_OnProgress(object sender, long percent, string jobDescription)
        {
            // This forwards the temporary document's load progress to this document's listeners.
            Document.RaiseProgress(percent, jobDescription);
        }

        private void doc_OnProgressStop(object sender, string jobDescription)
        {
            Document.RaiseProgressStop(jobDescription);
        }

        private void doc_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            Document.RaiseProgressStart(jobDescription, meterLimit);
        }

        /// <summary>
        /// Creates a single-line text object (<see cref="MiviTro.Professional.vdFigures.vdText"/>) at a specified point.
        /// </summary>
        /// <param name="TextString">
        /// The text string to insert.  
        /// If <c>null</c>, the user will be prompted to input the text interactively.
        /// </param>
        /// <param name="InsertionPoint">
        /// The start insertion point of the text in world coordinates.  
        /// If <c>null</c>, the user will select the point interactively.
        /// </param>
        /// <param name="Height">
        /// Desired text height. If null or zero it takes the current text height from active document text style
        /// </param>
        /// <param name="RotationAngle">
        /// Text rotation angle in radians (relative to the X-axis).  
        /// If <c>null</c>, the user will input the angle interactively.  
        /// The default value is <c>0.0</c>.
        /// </param>
        /// <returns>
        ///   <c>false</c>, if the action was canceled  
        ///   <c>true</c>, if text object created successfully.
        ///   </returns>
        public bool CmdText(object TextString, object InsertionPoint, object Height, object RotationAngle)
        {
            if (Document != null)
            {
                if (Document.RaiseActionStart("CmdText"))
                    return false;
            }

            gPoint p1;
            double rotAngle;
            string textValue;
            double vHeight = 0.0;
            if (IsObjectUser(InsertionPoint))
            {
                Prompt("Insertion Point:");
                // A canceled pick ends the command before any text is created.
                StatusCode code = Document.ActionUtility.getUserPoint(out p1);
                Prompt(null);

                if (code != StatusCode.Success)
                    goto ExitWithError;
            }
            else
            {
                p1 = InsertionPoint as gPoint;
                if (p1 == null)
                    goto ExitWithError;
            }

            if (IsObjectUser(Height))
            {
                Prompt("Height:");
                // The height is a distance measured from the insertion point. A null result means
                // the prompt was canceled.
                object val2 = Document.ActionUtility.getUserDist(p1);
                Prompt(null);
                if (val2 == null)
                    goto ExitWithError;

                vHeight = (double)val2;
            }
            else
            {
                // Height may arrive boxed as a double or as text. Text is parsed with the
                // serializer's number format, and any failure, including a null height, ends the
                // command.
                try
                {
                    if (Height is double)
                        vHeight = (double)Height;
                    else
                        vHeight = double.Parse(Height.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());
                }
                catch
                {
                    goto ExitWithError;
                }
            }

            if (IsObjectUser(RotationAngle))
            {
                Prompt("Rotation Angle:");
                // No keywords are accepted, and 0.0 is the default angle when the user just
                // confirms.
                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, 0.0);
                object ret = Document.ActionUtility.getUserAngle(p1);
                Prompt(null);
                if (!(ret is double))
                    goto ExitWithError;

                rotAngle = (double)ret;
            }
            else
            {
                // The rotation is read the same way as the height. Any parse failure or a null
                // value ends the command.
                try
                {
                    if (RotationAngle is double)
                        rotAngle = (double)RotationAngle;
                    else
                        rotAngle = double.Parse(RotationAngle.ToString(),MiviTro.Serialize.Activator.GetNumberFormat());
                }
                catch
                {
                    goto ExitWithError;
                }
            }

            // A null or empty text string switches to typing the text interactively.
            if ((TextString is string && string.Compare((string)TextString, "", true) == 0) ||
                TextString == null)
            {
                bool modHeight = false;
                double oldHeight = 0;
                // A non-zero height is put into the active text style only while the typing action
                // runs, so the preview uses it. The old height is restored afterwards, whatever
                // the result.
                if(!vHeight.Equals(0.0))
                {
                    oldHeight = Document.ActiveTextStyle.Height;
                    Document.ActiveTextStyle.Height = vHeight;
                    modHeight = true;
                }

                Prompt("Text:");
                ActionText getted = new ActionText(p1, rotAngle, Document.ActiveLayOut);
                Document.ActionAdd(getted);

                StatusCode code = Document.ActionWaitToFinish(getted, true);
                Prompt(null);

                if(modHeight)
                    Document.ActiveTextStyle.Height = oldHeight;
                
                if (code != StatusCode.Success)
                    goto ExitWithError;

                // A value that is not a string leaves textValue null, so no text is created and
                // the method falls to the error path.
                textValue = getted.Value as string;
            }
            else
                textValue = (string)TextString;

            vdText txt = new vdText();
            if(textValue != null)
            {
                // Undo recording is off while the new text's properties are set, so only its
                // addition to the layout is recorded.
                Document.UndoHistory.PushEnable(false);
                txt.SetUnRegisterDocument(Document);
                txt.InitializeProperties();
                txt.setDocumentDefaults();
                txt.InsertionPoint = p1;
                txt.Rotation = rotAngle;
                txt.TextString = textValue;
                // A height of 0 is written as is.
                txt.Height = vHeight;
                // The insertion point and rotation are taken in user coordinates and moved to
                // world coordinates here.
                txt.Transformby(Document.User2WorldMatrix);
                // PopEnable must pair with the PushEnable above.
                Document.UndoHistory.PopEnable();
                Document.ActionLayout.Entities.AddItem(txt);
                Document.ActionDrawFigure(txt);

                if (Document != null)
                    Document.RaiseActionEnd("CmdText");
                return true;
            }
        ExitWithError:
            if (Document != null)
                Document.RaiseActionError("CmdText");

            return false;
        }

        /// <summary>
        /// Creates a single-line text object at the end of the last inserted text or the position where the user 
        /// previously clicked on the drawing area 
        /// </summary>
        /// <param name="doc">Document that contains the selection set
        /// </param> 
        /// <example>
        /// <code lang="cs">
        ///   vdCommandAction.TextEx(myDocument); // Creates a single-line text object.
        /// </code>
        /// </example>
        public static void TextEx(vdDocument doc)
        {
            vdCommandAction openCmd = new vdCommandAction(doc);
            openCmd.CmdText(null, null, null, null);
        }

        /// <summary>
        /// Creates a single-line text object (<see cref="MiviTro.Professional.vdFigures.vdText"/>) at a specified point.
        /// </summary>
        /// <param name="TextString">
        /// The text string to insert.  
        /// If <c>null</c>, the user will be prompted to input the text interactively.
        /// </param>
        /// <param name="InsertionPoint">
        /// The start insertion point of the text in world coordinates.  
        /// If <c>null</c>, the user will select the point interactively.
        /// </param>
        /// <param name="RotationAngle">
        /// Text rotation angle in radians (relative to the X-axis).  
        /// If <c>null</c>, the user will input the angle interactively.  
        /// The default value is <c>0.0</c>.
        /// </param>
        /// <returns>
        ///   <c>false</c>, if the action was canceled  
        ///   <c>true</c>, if text object created successfully.
        ///   </returns>
        public bool CmdText(object TextString, object InsertionPoint, object RotationAngle)
        {
            // A height of 0.0 is passed, so the height prompt is skipped and no change is made to
            // the active text style.
            return CmdText(TextString, InsertionPoint, 0.0, RotationAngle);
        }
    }
}

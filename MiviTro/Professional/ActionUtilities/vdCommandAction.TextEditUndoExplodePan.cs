/*
 * Runs interactive text, undo, explode, burst, pan and dimension commands against the command
 * object's Document. Most commands share one frame: a start event that a handler can veto by
 * returning true, then the missing arguments read through Document.ActionUtility whenever
 * IsObjectUser returns true for them, then entity changes, and finally an end event or, through a
 * failed label, an error event. The text editors hide the target entity, run an ActionMText2 or
 * ActionEditText editor with ActionAdd and ActionWaitToFinish, write the returned Value back, and
 * show the entity again. CmdEditTxT sends a figure to the plain or multiline text editor, or looks
 * inside an insert or a dimension for nested text. Each static ...Ex method wraps one command in a
 * new vdCommandAction bound to the given document.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Actions;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdFigures;
using MiviTro.Actions;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction:BaseObject,IvdCommandAction
    {
        /// <summary>
        /// Runs CmdMText with null text, insertion point and height, 0.0 as the rotation, and 0 for
        /// both length limits, so whether each value is asked for is decided by IsObjectUser in the
        /// six-argument overload.
        /// </summary>
        public static void MTextEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdMText(null,0.0,null,null,0,0);
        }
        /// <summary>
        /// Create a multiligne text object,system will ask user to supply every value that is needed.
        /// </summary>
        /// <param name="TextString">Get the value from the user.</param>
        /// <param name="RotationAngle">Rotation angle in Radians.</param>
        /// <param name="InsertionPoint">The insertion point of the Mtext.</param>
        public bool CmdMText(object TextString, object RotationAngle, object InsertionPoint)
        {
            // Forwards with both length limits set to 0.
            return this.CmdMText(TextString, RotationAngle, InsertionPoint,0,0);
        }
        /// <summary>
        /// Create a multiligne text object,system will ask user to supply every value that is needed.
        /// </summary>
        /// <param name="TextString">Get the value from the user.</param>
        /// <param name="RotationAngle">Rotation angle in Radians.</param>
        /// <param name="InsertionPoint">The insertion point of the Mtext.</param>
        /// <param name="maxlinelength">The maximum length of a text line</param>
        public bool CmdMText(object TextString, object RotationAngle, object InsertionPoint, int maxlinelength, int maxlegth)
        {
            // Forwards with a boxed 0.0 as the height, so the height is not read from the user
            // unless IsObjectUser returns true for that value.
            return this.CmdMText(TextString, RotationAngle, InsertionPoint,0.0,maxlinelength,maxlegth);
        }
        /// <summary>
        /// Create a multiligne text object,system will ask user to supply every value that is needed.
        /// </summary>
        /// <param name="TextString">Get the value from the user.</param>
        /// <param name="RotationAngle">Rotation angle in Radians.</param>
        /// <param name="InsertionPoint">The insertion point of the Mtext.</param>
        /// <param name="Height">The text height</param>
        /// <param name="maxlinelength">The maximum length of a text line</param>
        public bool CmdMText(object TextString, object RotationAngle, object InsertionPoint, object Height, int maxlinelength, int maxlegth)
        {
            // If a start handler returns true, the command stops before any prompt, and neither
            // the end event nor the error event is raised.
            if (Document != null)
                if (Document.RaiseActionStart("CmdMText") == true)
                return false;
            gPoint ptInsert=null;
            double rotation = 0.0;
            double dblHeight = 0.0;
            // When the point is not asked for, InsertionPoint must already be a gPoint. Any other
            // type, including null, ends in failed.
            if (IsObjectUser(InsertionPoint) == true)
            {
                this.Prompt("Insertion Point:");
                StatusCode ret= Document.ActionUtility.getUserPoint(out ptInsert);
                this.Prompt(null);
                if (ret != StatusCode.Success)
                    goto failed;
            }
            else
            {
                ptInsert = InsertionPoint as gPoint;
                // Any failure from here on jumps to the failed label, which raises the error event
                // and returns false.
                if (ptInsert == null)
                    goto failed;
            }
            if (IsObjectUser(Height))
            {
                this.Prompt("Height:");
                // getUserDist measures from the insertion point just chosen. A null result ends in
                // failed.
                object val = Document.ActionUtility.getUserDist(ptInsert);
                this.Prompt(null);
                if (val == null)
                    goto failed;
                dblHeight = (double)val;
            }
            else
            {
                // Unboxing needs an exact boxed double. For example, Height = 2.0 passes, but
                // Height = 2 (a boxed int) throws InvalidCastException, which the catch turns into
                // failed.
                try
                {
                    dblHeight = (double)Height;
                }
                catch (Exception)
                {
                    goto failed;
                }
            }
            if (IsObjectUser(RotationAngle))
            {
                this.Prompt("Rotation Angle:");
                Document.ActionUtility.SetAcceptedStringValues(new string[] { }, 0.0);
                object angle = Document.ActionUtility.getUserAngle(ptInsert);
                this.Prompt(null);
                // Only a boxed double is accepted. A null or any other result ends in failed.
                if (angle is double == false)
                    goto failed;
                rotation = (double)angle;
            }
            else
            {
                // This unboxing has no try block, unlike the one for Height, so a caller must pass
                // RotationAngle as a boxed double.
                rotation = (double)RotationAngle;
            }
            string val_TextString;
            // && binds tighter than ||, so the test reads as an empty string or null. A
            // case-insensitive comparison with "" matches only the empty string. Any other
            // non-string object reaches the string cast below.
            if (TextString is string &&
                string.Compare((string)TextString, "", true) == 0
                || TextString == null)
            {
                this.Prompt("Text:");
                // The editor receives the chosen point, rotation and height, the active layout and
                // both length limits. ActionWaitToFinish blocks until it ends, and its Value holds
                // the typed text.
                ActionMText2 actMtext2 = new ActionMText2(ptInsert, rotation,dblHeight, Document.ActiveLayOut, maxlinelength, maxlegth);
                Document.ActionAdd(actMtext2);
                StatusCode ret = Document.ActionWaitToFinish(actMtext2, true);
                this.Prompt(null);
                if (ret != StatusCode.Success)
                    goto failed;
                val_TextString = actMtext2.Value as string;
            }
            else
            {
                val_TextString = (string)TextString;
            }
            // Null or whitespace-only text is stored as an empty string. For example, "   "
            // becomes "".
            if (val_TextString == null || val_TextString.Trim().Length == 0)
                val_TextString = "";
            vdMText vdmtext = new vdMText();
            // The entity setup up to PopEnable runs inside PushEnable(false). The AddItem call
            // that inserts the entity into the layout comes after PopEnable.
            Document.UndoHistory.PushEnable(false);
            vdmtext.SetUnRegisterDocument(Document);
            vdmtext.InitializeProperties();
            vdmtext.setDocumentDefaults();
            vdmtext.Height = dblHeight;
            vdmtext.InsertionPoint = ptInsert;
            vdmtext.Rotation = rotation;
            // BoxWidth is set to zero before the text is assigned, so the bounding box is measured
            // from the text as typed, and that width then becomes the box width.
            vdmtext.BoxWidth = 0.0;
            vdmtext.TextString = val_TextString;
            vdmtext.BoxWidth = vdmtext.BoundingBox.Width;
            vdmtext.Rotation = rotation;
            vdmtext.Update();
            // The insertion point came in user coordinates, so the finished entity is moved into
            // world space with User2WorldMatrix.
            vdmtext.Transformby(Document.User2WorldMatrix);
            Document.UndoHistory.PopEnable();
            // The entity goes into ActionLayout, while the editor above ran on ActiveLayOut.
            this.Document.ActionLayout.Entities.AddItem(vdmtext);
            this.Document.ActionDrawFigure(vdmtext);
            if (Document != null)
                Document.RaiseActionEnd("CmdMText");
            return true;
        // Every goto failed in this method arrives here. The error event is raised only when
        // Document is not null.
        failed:
            if (Document != null)
                Document.RaiseActionError("CmdMText");
            return false;
        }
        /// <summary>
        /// Runs the edit with null, so the pick is asked for only if IsObjectUser returns true for
        /// null.
        /// </summary>
        public static void CmdMtextEditEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdMtextEdit(null);
        }
        public void CmdMtextEdit(object Mtext)
        {
            // Forwards with both length limits set to 0.
            CmdMtextEdit(Mtext,0,0);
        }
        /// <summary>
        /// CmdMtextEdit edit (or modify value string) of a  Mtext entity. System will ask the 
        /// user to polick a Mtext entity from the current document.
        /// For a valid entity to be selected use the IsMTextEntity or IsObjectMText etc.
        /// To check the returned value of a function.
        /// </summary>
        /// <param name="Mtext">2d graphical point of the approximate possition of the Mtext on the active drawing </param>
        /// <param name="maxlinelegth">The maximum length of a text line</param>
        public void CmdMtextEdit(object Mtext, int maxlinelegth,int maxlength)
        {
            // A start handler that returns true cancels the edit without an end event or an error
            // event.
            if (Document != null)
                if (Document.RaiseActionStart("CmdEditMText") == true)
                    return;
            gPoint pt=null;
            string strval;
            vdMText foundMText = null;
            if (IsObjectUser(Mtext))
            {
                // The user's click is kept in pt and then resolved to an entity by a pixel hit
                // test below.
                this.Prompt("Select Mtext object:");
                StatusCode ret= Document.ActionUtility.getUserPoint(out pt);
                this.Prompt(null);
                if (ret != StatusCode.Success) goto failed;
            }
			// pt is still null only when no pick was asked for. A gPoint argument is used as the
			// pick location, a vdMText argument skips the hit test, and anything else ends in
			// failed.
			if (pt == null) 
            {
                foundMText = Mtext as vdMText;
                gPoint ptMtext = Mtext as gPoint;
                if (ptMtext != null)
                {
                    pt = ptMtext;
                }
                else if (foundMText != null)
                    goto foundEd;
                else
                    goto failed;
            }
            // The point is projected to pixels and truncated to integers, and the nearest entity
            // within the scaled pick size is looked up. A hit that is not a vdMText leaves
            // foundMText null.
            pt = Document.World2PixelMatrix.projectTransform(pt);
            if (pt == null) goto failed;
            {
                System.Drawing.Point pt2 = new System.Drawing.Point((int)pt.x, (int)pt.y);
                foundMText = this.Document.ActionLayout.GetEntityFromPoint(pt2, Document.ActionLayout.Render.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.DisableAll) as vdMText;
            }
        // With no entity found, the block below is skipped and the end event is still raised, so
        // the command ends with no change.
        foundEd:
            if (foundMText != null)
            {
                // A locked layer ends in failed before undo or visibility is touched.
                if (foundMText.Layer.Lock) goto failed;
                // Hiding the entity and running the editor happen under PushEnable(false). The
                // undo group opens only after PopEnable, so it covers the text write-back and the
                // visibility restore.
                if (Document != null)
                    Document.UndoHistory.PushEnable(false);
                foundMText.Invalidate();
                foundMText.visibility = vdFigure.VisibilityEnum.Invisible;
                foundMText.Invalidate();

                this.Prompt("Text:");
               
                // This constructor takes the existing entity, so the editor starts from its
                // current text.
                ActionMText2 actMtext2 = new ActionMText2(foundMText, Document.ActiveLayOut,maxlinelegth,maxlength);
                Document.ActionAdd(actMtext2);
                StatusCode ret = Document.ActionWaitToFinish(actMtext2, true);
               
                this.Prompt(null);

                if (Document != null)
                    Document.UndoHistory.PopEnable();

                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(true, "CmdMtextEdit");

                // On success, the new string replaces TextString and BoxWidth is reset to zero. On
                // any other status, the original text stays.
                if (ret == StatusCode.Success)
                {
                    strval = actMtext2.Value as string;
                    foundMText.TextString = strval;
                    foundMText.BoxWidth = 0.0;
                }

                // Visibility is restored for both outcomes before the status check, so a cancelled
                // edit still leaves the entity shown.
                foundMText.visibility = vdFigure.VisibilityEnum.Visible;

                foundMText.Update();
                foundMText.Invalidate();

                // The group is closed before the failed jump, so the failure path never leaves an
                // undo group open.
                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(false, "CmdMtextEdit");

                if (ret != StatusCode.Success)
                    goto failed;

                this.Document.ActionDrawFigure(foundMText);
            }
            if (Document != null)
                Document.RaiseActionEnd("CmdEditMText");
            return;
        // The error event is raised for a failed pick, a locked layer, a bad argument type or an
        // unsuccessful editor status.
        failed:
            if (Document != null)
                Document.RaiseActionError("CmdEditMText");

        }


        /// <summary>
        /// Forwards with a maximum length of 0.
        /// </summary>
        public void CmdTextEdit(object Text)
        {
            CmdTextEdit(Text, 0);
        }
        /// <summary>
        /// CmdTextEdit edit (or modify value string) of a  text entity. System will ask the 
        /// user to pollick a text entity from the current document.
        /// For a valid entity to be selected use the IsvdTextEntity or IsObjectvdText etc.
        /// To check the returned value of a function.
        /// </summary>
        /// <param name="Text">2d graphical point of the approximate possition of the text on the active drawing</param>
        public void CmdTextEdit(object Text,int maxlength)
        {
            // A start handler that returns true cancels the edit without raising any further
            // event.
            if (Document != null)
                if (Document.RaiseActionStart("CmdTextEdit") == true)
                    return;
            gPoint pt=null;
            string strval;
            vdText foundText = null;
            if (IsObjectUser(Text))
            {
                this.Prompt("Select Text object:");
                StatusCode ret= Document.ActionUtility.getUserPoint(out pt);
                this.Prompt(null);
                if (ret != StatusCode.Success) goto failed;
            }
			// pt is null only when no pick was asked for. A gPoint argument becomes the pick
			// location, a vdText argument skips the hit test, and any other value ends in failed.
			if (pt == null) 
            {
                foundText = Text as vdText;
                gPoint ptText = Text as gPoint;
                if (ptText != null)
                {
                    pt = ptText;
                }
                else if (foundText != null) 
                    goto foundEd;
                else 
                    goto failed;
            }
            // Same pixel hit test as the multiline edit. Only a vdText hit is kept, and a miss
            // skips to the end event without editing.
            pt = Document.World2PixelMatrix.projectTransform(pt);
            if (pt == null) goto failed;
            {
                System.Drawing.Point pt2 = new System.Drawing.Point((int)pt.x, (int)pt.y);
                foundText = this.Document.ActionLayout.GetEntityFromPoint(pt2, Document.ActionLayout.Render.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.DisableAll) as vdText;
            }
        foundEd:
            if (foundText != null)
            {
                // A locked layer fails before any undo group is opened.
                if (foundText.Layer.Lock) goto failed;
                // Unlike CmdMtextEdit, the undo group opens before the entity is hidden, so hiding
                // it and showing it again both fall inside the same group.
                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(true, "CmdTextEdit");
                foundText.Invalidate();
                foundText.visibility = vdFigure.VisibilityEnum.Invisible;
                foundText.Invalidate();

                this.Prompt("Text:");
                ActionEditText act_editText = new ActionEditText(foundText, Document.ActiveLayOut,maxlength);
                Document.ActionAdd(act_editText);
                StatusCode ret= Document.ActionWaitToFinish(act_editText, true);
                this.Prompt(null);
                // On success the edited string is written to DisplayString, not TextString. On any
                // other status the text is left as it was.
                if (ret == StatusCode.Success)
                {
                    strval = act_editText.Value as string;
                    foundText.DisplayString = strval;
                }

                // The entity is shown again and the undo group closed for both outcomes, before
                // the status decides between the end event and the error event.
                foundText.visibility = vdFigure.VisibilityEnum.Visible;

                foundText.Update();
                foundText.Invalidate();

                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(false, "CmdTextEdit");

                if (ret != StatusCode.Success)
                    goto failed;
                this.Document.ActionDrawFigure(foundText);
            }
            if (Document != null)
                Document.RaiseActionEnd("CmdTextEdit");
            return;
        failed:
            if (Document != null)
                Document.RaiseActionError("CmdTextEdit");

        }
        /// <summary>
        /// Runs the edit with null as the text argument.
        /// </summary>
        public static void CmdTextEditEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdTextEdit(null);
        }
        /// <summary>
        /// Runs the combined editor with null, so the entity pick depends on IsObjectUser for null.
        /// </summary>
        public static void CmdEditTxTEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdEditTxT(null);
        }
        public void CmdEditTxT(object Text)
        {
            // The public form never supplies a point, so an insert or dimension passed in directly
            // has no intersection point and ends in failed.
            CmdEditTxT(Text, null,true);
        }
        /// <summary>
        /// When raiseEvents is false, no start, end or error event is raised. The nested dimension
        /// case below calls back with false so that only the outer call reports.
        /// </summary>
        bool CmdEditTxT(object Text, gPoint Point,bool raiseEvents)
        {
            if (raiseEvents == true)
                if (Document != null)
                    if (Document.RaiseActionStart("CmdEditTxT") == true)
                        return false;
            vdFigure foundFigure = null;
            gPoint intersectionPoint = null;
            if (IsObjectUser(Text))
            {
                this.Prompt("Select Text object:");
                // getUserEntity returns both the picked figure and the point where it was picked,
                // and that point drives the nested searches below.
                StatusCode ret= Document.ActionUtility.getUserEntity(out foundFigure, out intersectionPoint);
                this.Prompt(null);
                if (ret != StatusCode.Success)
                    goto failed;
            }
            else
            {
                if (Point != null)
                    intersectionPoint = new gPoint(Point);
                foundFigure = Text as vdFigure;
            }

            {
                // Plain text is passed to CmdTextEdit, which raises its own events inside this
                // command. True is returned whatever that inner edit did.
                vdText foundText=foundFigure as vdText;
                if (foundText != null)
                {
                    CmdTextEdit(foundText);
                    if (raiseEvents == true)
                        if (Document != null)
                            Document.RaiseActionEnd("CmdEditTxT");
                    return true;
                }
                // Multiline text is passed to CmdMtextEdit in the same way, and true is returned
                // regardless of the inner result.
                vdMText foundMText = foundFigure as vdMText;
                if (foundMText != null)
                {
                    CmdMtextEdit(foundMText);
                    if (raiseEvents == true)
                        if (Document != null)
                            Document.RaiseActionEnd("CmdEditTxT");
                    return true;
                }
                // For an insert, the pick point is converted from user to world to pixel
                // coordinates. GetInnerEntityFromPoint then finds the nested entity and returns
                // its transform and the top-level figure that contains it.
                if (foundFigure is vdInsert && intersectionPoint != null)
                {
                    Matrix transf = null;
                    vdFigure baseFigure = null;

                    gPoint st = Document.User2WorldMatrix.Transform(intersectionPoint);
                    gPoint pt = Document.World2PixelMatrix.Transform(st);
                    System.Drawing.Point ctp_point = new System.Drawing.Point((int)pt.x, (int)pt.y);
                    vdFigure fig = Document.ActiveLayOut.GetInnerEntityFromPoint(out transf, out baseFigure, ctp_point, Document.GlobalRenderProperties.PickSizeScaled, false);
                    if (fig is vdMText)
                    {
                        // The lock check runs before the undo group is opened, so a locked layer
                        // jumps to failed with no group open.
                        vdMText vdmtext = fig as vdMText;
                        // Opening the group, hiding the nested text and updating the container
                        // redraws the insert without the text while the editor is open.
                        if (vdmtext.Layer.Lock)
                            goto failed;
                        Document.UndoHistory.StoreUndoGroup(true, "EditTxT");
                        baseFigure.Invalidate();
                        vdmtext.visibility = vdFigure.VisibilityEnum.Invisible;
                        vdmtext.Update();
                        baseFigure.Update();
                        baseFigure.Invalidate();
                        this.Prompt("Text:");
                        // The pick transform is passed to the editor together with 0 for both
                        // length limits.
                        ActionMText2 act_mtexttobject = new ActionMText2(vdmtext, Document.ActiveLayOut,0,0,transf);

                        Document.ActionAdd(act_mtexttobject);
                        StatusCode ret= Document.ActionWaitToFinish(act_mtexttobject, true);
                        this.Prompt(null);
                        if (ret == StatusCode.Success)
                        {
                            string strval = act_mtexttobject.Value as string;
                            vdmtext.TextString = strval;
                            vdmtext.BoxWidth = 0.0;
                        }
                        vdmtext.visibility = vdFigure.VisibilityEnum.Visible;

                        vdmtext.Update();
                        vdmtext.Invalidate();
                        // After the edit, the insert is refreshed. The block that owns the text,
                        // found through its vdEntities owner, is updated, and so is each figure
                        // from GetReferenceObjects, so every placement of that block shows the
                        // change.
                        vdInsert insert = baseFigure as vdInsert;

                        if (insert != null)
                        {
                            insert.Update();
                            insert.Invalidate();
                            vdBlock foundBlk = (vdmtext.Owner as vdEntities).Owner as vdBlock;
                            if (foundBlk != null)
                            {
                                foundBlk.Update();
                                foreach (vdBaseObject obj in foundBlk.GetReferenceObjects())
                                {
                                    ((vdFigure)obj).Update();
                                    ((vdFigure)obj).Invalidate();
                                }
                            }
                        }


                        Document.UndoHistory.StoreUndoGroup(false, "EditTxT");

                        if (ret != StatusCode.Success)
                            goto failed;
                        if (raiseEvents == true)
                            if (Document != null)
                                Document.RaiseActionEnd("CmdEditTxT");
                        return true;
                    }
                    if (fig is vdText)
                    {
                        vdText vdtext = fig as vdText;
                        // The nested plain text branch has the same structure as the multiline
                        // one, using ActionEditText and DisplayString.
                        if (vdtext.Layer.Lock)
                            goto failed;
                        Document.UndoHistory.StoreUndoGroup(true, "EditTxT");
                        baseFigure.Invalidate();
                        vdtext.visibility = vdFigure.VisibilityEnum.Invisible;
                        vdtext.Update();
                        baseFigure.Update();
                        baseFigure.Invalidate();

                        this.Prompt("Text:");
                        ActionEditText act_texttobject = new ActionEditText(vdtext, Document.ActiveLayOut,0, transf);

                        Document.ActionAdd(act_texttobject);
                        StatusCode ret= Document.ActionWaitToFinish(act_texttobject, true);
                        this.Prompt(null);
                        if (ret == StatusCode.Success)
                        {
                            string strval = act_texttobject.Value as string;
                            vdtext.DisplayString = strval;
                        }
                        vdtext.visibility = vdFigure.VisibilityEnum.Visible;

                        vdtext.Update();
                        vdtext.Invalidate();
                        vdInsert insert = baseFigure as vdInsert;

                        if (insert != null)
                        {
                            insert.Update();
                            insert.Invalidate();
                            vdBlock foundBlk = null;
                            // The text's owner may be an insert, in which case its Block is used,
                            // or an entity list whose owner is a block. Any other owner leaves
                            // foundBlk null, and the block refresh is skipped.
                            if (vdtext.Owner is vdInsert)
                                foundBlk=(vdtext.Owner as vdInsert).Block;
                            else if (vdtext.Owner is vdEntities)
                                foundBlk = (vdtext.Owner as vdEntities).Owner as vdBlock;
                            if (foundBlk != null)
                            {
                                foundBlk.Update();
                                foreach (vdBaseObject obj in foundBlk.GetReferenceObjects())
                                {
                                    ((vdFigure)obj).Update();
                                    ((vdFigure)obj).Invalidate();
                                }
                            }
                        }


                        // Like the vdMText branch above, this branch closes the group first and
                        // then checks the result.
                        Document.UndoHistory.StoreUndoGroup(false, "EditTxT");
                        if (ret != StatusCode.Success)
                            goto failed;
                        if (raiseEvents == true)
                            if (Document != null)
                                Document.RaiseActionEnd("CmdEditTxT");
                        return true;
                    }
                    // A dimension inside an insert is handled by a recursive call with raiseEvents
                    // false. ret only decides whether the end event is raised, and true is
                    // returned in both cases.
                    if (fig is vdDimension)
                    {
                        bool ret = CmdEditTxT(fig, intersectionPoint, false);
                        if (raiseEvents == true)
                            if (ret == true)
                                if (Document != null)
                                    Document.RaiseActionEnd("CmdEditTxT");
                        return true;
                    }
                }

                vdDimension foundDim = foundFigure as vdDimension;
                // A dimension is edited only when a pick point is known, because the label is
                // found by hit-testing that point.
                if (foundDim != null && intersectionPoint != null)
                {
                    gPoint st = Document.User2WorldMatrix.Transform(intersectionPoint);
                    gPoint pt = Document.World2PixelMatrix.Transform(st);
                    System.Drawing.Point ctp_point = new System.Drawing.Point((int)pt.x, (int)pt.y);

                    // Placing only the dimension in a temporary list limits the inner search to
                    // that dimension's own parts.
                    vdEntities foundCol = new vdEntities();
                    foundCol.AddItem(foundDim);
                    vdArray<vdFigure> foundFigs = new vdArray<vdFigure>();
                    vdArray<Matrix> transf = new vdArray<Matrix>();
                    Document.ActiveLayOut.GetInnerEntitiesListFromPoint(foundCol, ctp_point, Document.GlobalRenderProperties.PickSizeScaled, out foundFigs,out transf, false);

                    // Only the second hit is read, so the list must hold at least two entries,
                    // with the dimension at index 0 and its label text at index 1. A pick that
                    // yields fewer entries ends in failed.
                    if (foundFigs == null || foundFigs.Count < 2)
                        goto failed;
                    vdMText foundFig=foundFigs[1] as vdMText;
                    Matrix foundTransf = transf[1];
                    if (foundFig != null)
                    {
                        // A locked dimension layer skips the edit and ends in failed.
                        if (!foundDim.Layer.Lock)
                        {
                            Document.UndoHistory.StoreUndoGroup(true, "EditTxT");
                            // The label is set to a single space, and every hit is updated and
                            // invalidated before the editor opens, so the old label is not drawn
                            // during editing.
                            foundDim.dimText = " ";
                            foreach (vdFigure fig in foundFigs)
                            {
                                fig.Update();
                                fig.Invalidate();
                            }
                            this.Prompt("Text:");
                            ActionMText2 act_mtextdim = new ActionMText2(foundFig, Document.ActiveLayOut,0,0, foundTransf);

                            Document.ActionAdd(act_mtextdim);
                            StatusCode ret = Document.ActionWaitToFinish(act_mtextdim, true);
                            // On a non-success status, the closed group is undone right away. For
                            // example, pressing cancel reverts the single-space label to the
                            // previous dimText.
                            bool cancelled = false;
                            this.Prompt(null);
                            if (ret == StatusCode.Success)
                            {
                                string strval = act_mtextdim.Value as string;
                                foundDim.dimText = strval;
                            }
                            else
                                cancelled = true;

                            foreach (vdFigure fig in foundFigs)
                            {
                                fig.Update();
                                fig.Invalidate();
                            }
                            Document.UndoHistory.StoreUndoGroup(false, "EditTxT");

                            if (cancelled)
                                Document.UndoHistory.Undo();

                            // A cancelled edit falls through to failed, and the error event is
                            // raised after the undo.
                            if (ret == StatusCode.Success)
                            {
                                if (raiseEvents == true)
                                    if (Document != null)
                                        Document.RaiseActionEnd("CmdEditTxT");
                                return true;
                            }
                        }
                    }
                }
            }

            // Reached when no figure matches a case, an insert or dimension pick finds nothing
            // usable, a layer is locked or the editor does not succeed.
            failed:
            if (raiseEvents == true)
                if (Document != null)
                    Document.RaiseActionError("CmdEditTxT");
            return false;
        }

        /// <summary>
        /// Passes an empty option, which performs a single undo.
        /// </summary>
        public static void UndoEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.Undo("");
        }
        /// <summary>
        /// A null or empty option undoes once. "begin" and "end", compared without case, open and
        /// close an undo group; for example, "BEGIN" opens one. Any other option returns false and
        /// changes nothing.
        /// </summary>
        public bool Undo(string Option)
        {
            if (Option == null || Option == "")
                Document.UndoHistory.Undo();
            else if (string.Compare(Option, "begin", true) == 0)
                Document.UndoHistory.StoreUndoGroup(true);
            else if (string.Compare(Option, "end", true) == 0)
                Document.UndoHistory.StoreUndoGroup(false);
            else
                return false;
            return true;
        }
        public static void RedoEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.Redo();
        }
        /// <summary>
        /// Redoes through the document's undo history. No start or end event is raised.
        /// </summary>
        public void Redo()
        {
            Document.UndoHistory.Redo();
        }
        /// <summary>
        /// Runs the explode with null, leaving the selection to CmdSelect.
        /// </summary>
        public static void ExplodeEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdExplode(null);
        }
        public bool CmdExplode(object SelSet)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdExplode") == true)
                return false;
            // CmdSelect fills the working selection. If it returns false, the error event is
            // raised and nothing changes.
            if (!CmdSelect(SelSet))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdExplode");
                return false;
            }
            // The figures to process are read from the selection entry named
            // VDRAW_PREVIOUS_SELSET, and its bounding box is invalidated before any change.
            vdSelection tmpSelSet = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            Document.Invalidate(tmpSelSet.GetBoundingBox());
            Document.UndoHistory.StoreUndoGroup(true, "EXPLODE");
            // A figure whose Explode returns null or no items is left untouched. Otherwise its
            // pieces go to its owner collection, or to ExplodedCollection when the figure
            // implements IExplodedCollection.
            foreach (vdFigure fig in tmpSelSet)
            {
                vdEntities foundFigs = fig.Explode();
                if (foundFigs == null) continue;
                if (foundFigs.Count == 0) continue;
                IvdObjectCollection addCollection = fig.Owner as IvdObjectCollection;
                if (fig is IExplodedCollection)
                    addCollection = (fig as IExplodedCollection).ExplodedCollection;
                // When no target collection exists, the figure stays and its exploded pieces are
                // discarded. Otherwise the original is marked Deleted rather than removed, and
                // every piece is added.
                if (addCollection != null)
                {
                    fig.Deleted = true;
                    foreach (vdFigure enumFig in foundFigs)
                        ((IvdObjectCollectionAddItem)addCollection).AddItem(enumFig);
                }
            }
            Document.UndoHistory.StoreUndoGroup(false, "EXPLODE");
            if (Document != null)
                Document.RaiseActionEnd("CmdExplode");
            return true;
        }
        /// <summary>
        /// Runs the burst with null, leaving the selection to CmdSelect.
        /// </summary>
        public static void BurstEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdBurst(null);
        }
        public bool CmdBurst(object SelSet)
        {
            if (Document != null)
                if (Document.RaiseActionStart("CmdBurst") == true)
                return false;
            if (!CmdSelect(SelSet))
            {
                if (Document != null)
                    Document.RaiseActionError("CmdBurst");
                return false;
            }
            vdSelection tmpSelSet = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            Document.Invalidate(tmpSelSet.GetBoundingBox());
            Document.UndoHistory.StoreUndoGroup(true, "BURST");
            // Only inserts are exploded. Every other selected figure is left as it was.
            foreach (vdFigure fig in tmpSelSet)
            {
                if (fig is vdInsert)
                {
                    vdEntities foundFigs = fig.Explode();
                    if (foundFigs == null) continue;
                    if (foundFigs.Count == 0) continue;
                    IvdObjectCollection addCollection = fig.Owner as IvdObjectCollection;
                    if (fig is IExplodedCollection)
                        addCollection = (fig as IExplodedCollection).ExplodedCollection;
                    if (addCollection != null)
                    {
                        fig.Deleted = true;
                        // Each attribute definition is replaced by a vdText that copies its
                        // properties and shows its ValueString. For example, an attribute holding
                        // "A-101" becomes plain text "A-101". All other pieces are added
                        // unchanged.
                        foreach (vdFigure enumFig in foundFigs)
                            if (enumFig is vdAttribDef)
                            {
                                vdText textAdded = new vdText(enumFig.Document);
                                textAdded.MatchProperties(enumFig,enumFig.Document);
                                textAdded.TextString = (enumFig as vdAttribDef).ValueString;
                                ((IvdObjectCollectionAddItem)addCollection).AddItem(textAdded);
                            }
                            else
                                ((IvdObjectCollectionAddItem)addCollection).AddItem(enumFig);
                    }
                }
            }
            Document.UndoHistory.StoreUndoGroup(false, "BURST");
            if (Document != null)
                Document.RaiseActionEnd("CmdBurst");
            return true;
        }
        /// <summary>
        /// Starts an interactive pan through getUserPan without raising any command events.
        /// </summary>
        public static void PanEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.Pan();
        }
        public void Pan()
        {
            Document.ActionUtility.getUserPan();
        }
        public static void DimRotatedHor(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDim(VdConstDimType.dim_Rotated, null, null, 0.0);
        }
        /// <summary>
        /// Same as the horizontal form, except the rotation is π/2 instead of 0.
        /// </summary>
        public static void DimRotatedVer(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDim(VdConstDimType.dim_Rotated, null, null, Math.PI/2);
        }
        public static void DimAligned(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDim(VdConstDimType.dim_Aligned, null, null, 0.0);
        }
        public static void DimAngular(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDim(VdConstDimType.dim_Angular, null, null, 0.0);
        }
        public static void DimDiameter(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDim(VdConstDimType.dim_Diameter, null, null, 0.0);
        }
        public static void DimRadial(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDim(VdConstDimType.dim_Radial, null, null, 0.0);
        }
        /// <summary>
        /// Uses CmdDimAR, which differs from CmdDim only by passing true as the last argument of
        /// the five-argument overload.
        /// </summary>
        public static void DimRotatedAuto(vdDocument doc)
        {
            vdCommandAction actDim = new vdCommandAction(doc);
            actDim.CmdDimAR(null);
        }
        /// <summary>
        /// Create a dimension.
        /// </summary>
        /// <param name="Type">The type of the dimension.</param>
        /// <param name="DefPoints">The dimension's defining points. none,one or two points are acceptable depending 
        /// on the dimension type.</param>
        /// <param name="Position">The value can be null, a gPoint[] or a GPath.
        /// If gPoint[] then the first argument is the dimension line position and the
        /// second argument is the text position.
        /// If a GPath then every path's segment define one line of the dimension.
        /// 1st segment the dimension line position, non line segment the text dimension position,
        /// 3rd,... segments the selection lines of the dimension.
        /// In case of null the operator defines the perfect positioning of the parts.
        /// </param>
        /// <param name="Rotation">The angle (used only for rotated dimension type).</param>
        public bool CmdDim(VdConstDimType Type, object DefPoints, object Position, double Rotation)
        {
            // Forwards with false as the fifth argument. CmdDimAR passes true there.
            return CmdDim(Type, DefPoints, Position, Rotation, false);
        }
        public bool CmdDimAR(object DefPoints)
        {
            return CmdDim(VdConstDimType.dim_Rotated, DefPoints, null, 0.0, true);
        }
        /// <summary>
        /// Runs the polyline dimension with null for both arguments.
        /// </summary>
        public static void CmdDimPolylineEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdDimPolyline(null, null);
        }
    }
}

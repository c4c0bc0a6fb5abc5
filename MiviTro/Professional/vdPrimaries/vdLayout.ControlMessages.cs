/*
 * Routes the Windows Forms events of the control linked to a layout (paint, mouse, keyboard,
 * focus, drag-and-drop, idle and raw window messages) into the layout's active action, and manages
 * the layout's stack of actions. Every input handler goes through GetActionForWindowMessage, which
 * rebinds the control, picks the overall active action, lets a screen cube substitute another
 * action, and activates it. Invalidated gathers a dirty rectangle in mClipRect and sets
 * NeedRedraw. Paint consumes both: it redraws the memory bitmap only when needed and then copies
 * one of the context bitmaps to the window. Paint and OnIdle both switch off the document timer
 * during their work, and Paint uses Document.mIsOnPaint as a re-entry guard.
 */
using System;
using System.Drawing;
using System.Net;
using System.Windows.Forms;

using MiviTro;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.Render;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Exceptions;
using MiviTro.WinMessages;

namespace MiviTro.Professional.vdPrimaries
{
    using ActionUtility;

    /// The vdLayout object represents a MiviTro layout.
    /// Layout is a representation of group of Viewports aggregated.
    /// To each layout only one physical control (derived from Control class) can be linked.
    public partial class vdLayout : MiviTro.Professional.vdObjects.vdPrimary, MiviTro.Professional.UndoRedo.IInvalidate, IvdLayout, IvdRenderingView,
                  MiviTro.Render.IgrPrinterProperties, MiviTro.Render.IHasDocument, MiviTro.Actions.IBaseActionContainer, MiviTro.Render.Ilayout
    {
        #region Implementation of IBaseActionContainer
        /// Remove the active action from action container and activate the previous action
        public void ActionRemoveLast(bool finalize = true)
        {
            // Teardown runs in a fixed order. The finish and cancel handlers are detached before
            // CancelAction, so a cancel raised here is not routed back into FinishAction, which
            // would call this method again.
            MiviTro.Actions.BaseAction action = ActiveAction;
            if (action != null)
            {
                action.DeActivated();
                action.OnCancel -= FinishAction;
                action.OnFinish -= FinishAction;
                // With finalize false the action is only detached, not cancelled or disposed.
                // MouseDown relies on this to move a live action from one viewport to another.
                if (finalize)
                    action.CancelAction(action);

                // Every render and input handler this layout attached is removed, so the action
                // stops drawing into or hearing from this layout.
                action.OnGetFixPosition -= action_OnGetFixPosition;
                action.OnShow -= action_OnShow;
                action.OnHide -= action_OnHide;
                action.OnDraw -= action_OnDraw;
                action.OnDrawAfter -= action_OnDrawAfter;
                action.OnDrawOsnaps -= action_OnDrawOsnaps;
                action.OnWorldToUserMatrix -= action_OnWorldToUserMatrix;
                action.OnJobLoopEx -= action_OnJobLoop;
                action.OnMouseMove -= action_OnMouseMove;
                action.OnMouseEnter -= action_OnMouseEnter;
                action.OnMouseLeave -= action_OnMouseLeave;
                action.OnTimerIdle -= action_OnTimerIdle;
                action.OnMouseDown -= action_OnMouseDown;
                action.OnMouseUp -= action_OnMouseUp;
                action.OnMouseDoubleClick -= action_OnMouseDoubleClick;

                if (Document != null & finalize)
                {
                    try
                    {
                        // Index 1 of the array is the entry that sits under the removed action.
                        // The removed action's graphics are hidden only when that entry does not
                        // draw. Any exception here, including a cast that yields null, is
                        // swallowed so the finish event is still raised.
                        if (Actions.Count > 1 && !(Actions.ToArray()[1] as MiviTro.Actions.BaseAction).UsesDraw)
                        {
                            action.Render.Hide();
                        }
                    }
                    catch
                    {
                    }
                    Document.RaiseOnActionFinish(action);
                }
                // Owner is cleared in both modes, so a detached action carries no link to this
                // layout when it is added to another container.
                action.Owner = null;

                if (finalize)
                    action.Dispose();
            }
            // The pop happens even when ActiveAction was null. The action exposed by the pop is
            // reactivated. For example, removing a pan pushed over the startup ActionManager
            // reactivates the ActionManager.
            if (Actions != null && Actions.Count > 0)
            {
                Actions.Pop();

                if (ActiveAction != null)
                    ActiveAction.Activated();
            }
        }

        /// <summary>
        /// An empty stack is seeded with the startup action. The document may supply it through
        /// InitBaseAction; otherwise an ActionManager is used. A non-empty stack only has its
        /// overall active action reactivated, and only when this layout is active and the document
        /// is registered.
        /// </summary>
        internal virtual void InitActions()
        {
            if (Actions.Count == 0)
            {
                MiviTro.Actions.BaseAction action = null;
                Document.InitBaseAction(this, ref action);
                if (action == null)
                    action = new MiviTro.Professional.Actions.ActionManager(this);
                // The OR keeps any flags the supplied action already carries and adds STARTUP.
                action.ValueTypeProp |= MiviTro.Actions.BaseAction.valueType.STARTUP;
                ActionAdd(action);
            }
            else if (IsActive && IsDocumentRegister)
            {
                BaseAction a = OverAllActiveAction;
                if (a != null)
                    a.Activated();
            }
        }

        /// <summary>
        /// Handles both OnFinish and OnCancel. If the document's point filter accepts the action,
        /// the coordinate filter set by ActionParse is cleared and the action is popped. Otherwise
        /// the action restarts and keeps collecting input.
        /// </summary>
        void FinishAction(MiviTro.Actions.BaseAction action)
        {
            if (Document.RaiseFilterActionPoint(action))
            {
                Document.mOsnapPointFilter = null;
                ActionRemoveLast();
            }
            else
            {
                action.Start();
            }
        }

        /// <summary>
        /// Runs the same chain of tests as TestDrawOsnaps but without the pending-redraw check and
        /// the CanProcessOsnaps check. It answers only whether osnaps apply right now.
        /// </summary>
        internal bool ActionSupportOsnaps(MiviTro.Actions.BaseAction Action)
        {
            if (Action == null)
                return false;
            if (!Action.IsStarted) return false;
            if (!Action.IsVisible) return false;
            if (!Action.Render.ContainsMouse()) return false;
            if (Action.MouseLocation == null) return false;
            if (!Action.WaitingPoint) return false;
            if (!Action.SupportOsnaps) return false;
            if (Document.osnapMode == OsnapMode.NONE) return false;
            // DISABLE is a bit flag. A mode that combines snap bits with DISABLE still turns
            // osnaps off.
            if ((Document.osnapMode & OsnapMode.DISABLE) == OsnapMode.DISABLE) return false;
            return true;
        }

        /// <summary>
        /// Computes the snap candidates near the mouse and hands them to the action. Nothing
        /// happens while a redraw of the memory graphics is pending.
        /// </summary>
        internal void TestDrawOsnaps(MiviTro.Actions.BaseAction Action, bool isIdle)
        {
            if (Action == null)
                return;
            if (NeedRedraw)
                return;
            if (!Action.IsStarted) return;
            if (!Action.IsVisible) return;
            if (!Action.Render.ContainsMouse()) return;
            if (Action.MouseLocation == null) return;
            if (!Action.WaitingPoint) return;
            if (!Action.SupportOsnaps) return;
            if (Document.osnapMode == OsnapMode.NONE) return;
            if ((Document.osnapMode & OsnapMode.DISABLE) == OsnapMode.DISABLE) return;
            if (!Action.CanProcessOsnaps(isIdle))
                return;
            // The mouse location and the optional reference point are converted from world to view
            // coordinates before the search. A missing reference point is passed as null.
            gPoint pt = Document.World2ViewMatrix.Transform(Action.MouseLocation);
            gPoint refpt = null;
            if (Action.ReferencePoint != null)
                refpt = Document.World2ViewMatrix.Transform(Action.ReferencePoint);
            // The search aperture around GdiMousePos is the scaled pick size of the active action
            // render.
            OsnapPoints ospoints = this.GetOsnapPoints(Action.GdiMousePos, Document.ActiveActionRender.GlobalProperties.PickSizeScaled, pt, refpt, Document.osnapMode, Action.ApparentEntity, true, Action, isIdle);
            Action.SetOsnapPoints(ospoints, isIdle);
        }

        /// <summary>
        /// Returns true when the typed text was consumed. The document's handler is tried first,
        /// then the action's own Parse using the user matrix and units. A throw from Parse counts
        /// as not parsed. Only then are the dot keywords checked, and only while the action waits
        /// for a point.
        /// </summary>
        internal bool ActionParse(string str)
        {
            MiviTro.Actions.BaseAction action = OverAllActiveAction;
            if (action == null)
                return false;
            if (!action.UserWaiting)
                return false;
            if (!action.IsStarted)
                return false;

            if (Document.RaiseActionParse(action, str))
                return true;

            bool rslt = false;
            try
            {
                rslt = action.Parse(str, Document.User2WorldMatrix, Document.lunits, Document.aunits);
            }
            catch
            {
                rslt = false;
            }
            if (rslt)
                return true;
            // Keywords are trimmed and compared case-insensitively. For example, " .END " sets the
            // END override and returns true. Unmatched text reaches the final else and returns
            // false.
            if (action.WaitingPoint)
            {
                rslt = true;
                string prm = str.Trim();
                if (string.Compare(".end", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.END;
                }
                else if (string.Compare(".cen", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.CEN;
                }
                else if (string.Compare(".ins", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.INS;
                }
                else if (string.Compare(".int", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.INTERS;
                }
                else if (string.Compare(".mid", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.MID;
                }
                else if (string.Compare(".nea", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.NEA;
                }
                else if (string.Compare(".nea3d", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.NEA_3D;
                }
                else if (string.Compare(".node", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.NODE;
                }
                else if (string.Compare(".per", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.PER;
                }
                else if (string.Compare(".qua", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.QUA;
                }
                else if (string.Compare(".tang", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.TANG;
                }
                else if (string.Compare(".ext", prm, true) == 0)
                {
                    action.OsnapOverrideMode = OsnapMode.EXTENSION;
                }
                else if (string.Compare(".x", prm, true) == 0 || string.Compare(".y", prm, true) == 0 || string.Compare(".z", prm, true) == 0
                    || string.Compare(".xy", prm, true) == 0
                    || string.Compare(".xz", prm, true) == 0
                    || string.Compare(".yz", prm, true) == 0
                    )
                {
                    // The axis filter string is stored verbatim on the document. FinishAction
                    // clears it once the document's filter accepts a point.
                    Document.mOsnapPointFilter = prm;
                }
                else if (string.Compare(".from", prm, true) == 0)
                {

                    // Blocks for a base point. If the action already has a reference point, the
                    // picked point replaces it. Otherwise a second point relative to the base is
                    // asked for and the action finishes with it. If the first pick is cancelled,
                    // the method still returns true.
                    Document.Prompt("Pick From Point:");
                    gPoint userpt = ActionUtility.getUserPoint() as gPoint;
                    Document.Prompt(null);
                    if (userpt != null)
                    {
                        action.Hide();
                        if (action.ReferencePoint != null)
                            action.ReferencePoint = Document.User2WorldMatrix.Transform(userpt);
                        else
                        {
                            Document.Prompt("Offset Point:");
                            userpt = ActionUtility.getUserRefPoint(userpt) as gPoint;
                            Document.Prompt(null);
                            if (userpt == null)
                                return false;
                            // The offset point becomes the world mouse location and a separate
                            // ortho copy. Its pixel position is projected through the render's
                            // world-to-pixel matrix and truncated to integers before the action is
                            // finished.
                            action.MouseLocation = Document.User2WorldMatrix.Transform(userpt);
                            action.OrthoPoint = new gPoint(action.MouseLocation);
                            gPoint p = action.Render.World2Pixelmatrix.projectTransform(action.MouseLocation);
                            action.GdiMouseLocation = new Point((int)p.x, (int)p.y);
                            action.FinishAction(action);
                        }
                        return true;
                    }
                }
                else if (string.Compare(".par", prm, true) == 0)
                {
                    // Parallel mode needs an existing reference point. ParalleAngle is reset to -1
                    // before the pick, so a cancelled pick leaves it at -1.
                    if (action.ReferencePoint == null)
                        return false;
                    action.ParalleAngle = -1;
                    gPoint tmppt;
                    Document.Prompt("Pick a line segment:");
                    vdLine vdl = ActionUtility.getUserLineSegment(out tmppt);
                    Document.Prompt(null);
                    if (vdl == null)
                        return false;

                    // The angle is measured between the segment's endpoints in user coordinates.
                    // The picked line is disposed once its points have been read.
                    gPoint upt = World2UserMatrix.Transform(vdl.StartPoint);
                    gPoint upt2 = World2UserMatrix.Transform(vdl.EndPoint);
                    vdl.Dispose();
                    action.ParalleAngle = upt.GetAngle(upt2);
                }
                else
                    rslt = false;
            }

            return rslt;
        }
        #endregion

        /// <summary>
        /// Unbinds the destroyed control from both the action render and the document.
        /// </summary>
        public void HandleDestroyed(object sender, EventArgs e)
        {
            UpdateActionControl(null);
            if (Document != null) Document.ActionControl = null;
        }

        /// <summary>
        /// The action render is rebound to sender in three cases: no control is bound, a different
        /// object sent the event, or the control's size no longer matches the render. For example,
        /// a resize from 800x600 to 1024x768 rebinds it. Rebinding is skipped while any part of the
        /// MultiRender is started.
        /// </summary>
        public void EnsureControl(object sender)
        {
            System.Windows.Forms.Control ctrl = sender as System.Windows.Forms.Control;
            if ((this.ActiveActionRender.control == null) || (this.ActiveActionRender.control != sender) ||
                ((ctrl != null) && (ctrl.Width != this.Render.Width || ctrl.Height != this.Render.Height)))
            {
                if (!(this.Render as MiviTro.Render.MultiRender).IsAnyStarted())
                {
                    UpdateActionControl(sender as System.Windows.Forms.Control);
                }
            }
            // When the document has no action control, the document timer follows the sender. It
            // is ensured for a real Control and uninitialised otherwise.
            if (Document != null && Document.ActionControl == null)
            {
                if (ctrl != null)
                    Document.EnsureTimer();
                else
                    Document.UnInitTimer();
            }
        }

        /// Represents the memory graphics of the layout.
        [System.ComponentModel.Browsable(false)]
        public Graphics MemoryGraphics
        {
            get
            {
                if (this.Render.GraphicsContext == null)
                    return null;
                return this.Render.GraphicsContext.MemoryGraphics;
            }
        }

        /// Represents the memory graphics of the layout.
        [System.ComponentModel.Browsable(false)]
        public Bitmap MemoryBitmap
        {
            get
            {
                if (this.Render.GraphicsContext == null)
                    return null;
                return this.Render.GraphicsContext.MemoryBitmap;
            }
        }

        /// Indicates whether is needed to redraw the memory graphics.
        [System.ComponentModel.Browsable(false)]
        public bool NeedRedraw
        {
            get
            {
                // Reports false when there is no graphics context, so callers such as
                // TestDrawOsnaps do not wait for a redraw that cannot happen.
                if (this.Render.GraphicsContext == null)
                    return false;
                return this.Render.GraphicsContext.NeedRedraw;
            }
        }

        public void WndProc(MessageManager.MSG m)
        {
            // Because the message type is WndProc, GetActionForWindowMessage does not call
            // Activated on the action.
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(ActiveActionRender.control, MessageType.WndProc, new EventArgs());
            if (action == null)
                return;
            action.WndProc(m);
        }

        public void Paint(System.Windows.Forms.Control control, PaintEventArgs e)
        {
            // Locking the control keeps concurrent paint calls for one control from sharing
            // mWindowGraphics and mClipRect.
            lock (control)
            {
                this.EnsureControl(control);
                if (this.Render == null || this.Render.GraphicsContext == null)
                    return;


                if (Render is MultiRender && (Render as MultiRender).IsAnyStarted())
                    return;

                // The area gathered by Invalidated is used as the clip. An empty area means the
                // whole control.
                Rectangle rec = mClipRect;
                if (rec.IsEmpty) rec = new Rectangle(0, 0, control.Width, control.Height);

                Color bgColor = Document.Palette.Background;
                if (control != null && !control.Enabled)
                    bgColor = Render.GlobalProperties.DisableControlColor;

                // When redraw is disabled or the context is clear, only the background is filled.
                // A disabled control gets DisableControlColor instead of the palette background.
                // The pending redraw and the clip area are then discarded.
                if (Document.DisableRedraw || this.Render.GraphicsContext.IsClear)
                {
                    e.Graphics.FillRectangle(new SolidBrush(bgColor), rec);
                    Render.GraphicsContext.NeedRedraw = false;
                    mClipRect = System.Drawing.Rectangle.Empty;
                    return;
                }
                // The re-entry guard also makes Invalidated ignore requests during painting. The
                // timer is switched off here and restored to its previous state after the bitmap
                // copy.
                if (this.Document.mIsOnPaint)
                    return;
                this.Document.mIsOnPaint = true;
                bool timerWasOn = this.Document.EnableTimer(false);

                this.mWindowGraphics = e.Graphics;
                #region Draw to memory
                vdRender.PrepareGraphicsHighSpeed(this.mWindowGraphics);
                try
                {
                    MiviTro.Render.vdRender.DrawStatus dr = vdRender.DrawStatus.Successed;
                    // The layout render's break mode is saved so that ScreenPaint runs the action
                    // render with the same mode. The action render's own mode is restored right
                    // after.
                    MessageManager.BreakMessageMethod tmp = Render.BreakOnMessage; ;
                    // The memory bitmap is re-rendered only when a redraw is pending, and only
                    // inside the clip area. A screen cube, if present, is drawn over the result.
                    if (this.Render.GraphicsContext.NeedRedraw)
                    {
                        this.Render.GraphicsContext.ApplyRenderQuality(Document.RenderingQuality);
                        this.Render.GraphicsContext.MemoryGraphics.Clip = new System.Drawing.Region(rec);
                        this.Render.IvalidateRect = rec;
                        dr = this.Draw(Render, this.Render.GraphicsContext.MemoryGraphics, this.Render.GraphicsContext.MemoryBitmap, true, this.Document.MeterProgress.RaiseOnPaint);

                        if (Document != null)
                        {
                            vdScreenCube3D scubeView = Document.getScreenBlock();
                            if (scubeView != null)
                                scubeView.Draw(ActiveRender);
                        }

                        if (control != null && !control.Enabled)
                        {
                            this.Render.GraphicsContext.MemoryGraphics.FillRectangle(new SolidBrush(Render.GlobalProperties.DisableControlColor), rec);
                        }
                        this.Render.GraphicsContext.MemoryGraphics.ResetClip();
                        this.Render.IvalidateRect = System.Drawing.Rectangle.Empty;
                    }
                    // NeedRedraw stays true only if Draw returned Break, so a later Paint or
                    // OnIdle finishes the interrupted drawing.
                    this.Render.GraphicsContext.NeedRedraw = dr == MiviTro.Render.vdRender.DrawStatus.Break;
                    ActiveActionRender.ScreenModeRefresh = false;
                    MessageManager.BreakMessageMethod tmp2 = ActiveActionRender.BreakOnMessage;
                    ActiveActionRender.BreakOnMessage = tmp;
                    ScreenPaint(ActiveActionRender);
                    ActiveActionRender.BreakOnMessage = tmp2;
                    ActiveActionRender.ScreenModeRefresh = true;
                }
                catch (Exception ex)
                {
                    // Drawing errors are reported to the document rather than thrown. Painting
                    // then goes on to copy whatever bitmap is available.
                    Document.RaiseGenericError("vdLayout.InternalPaint", ex.Message);

                }
                #endregion

                // Exactly one bitmap is copied to the window, unscaled at 0,0. The action bitmap
                // is used if the focused, visible action drew. Otherwise the screen bitmap is used
                // when screen items exist, and the memory bitmap when they do not.
                MiviTro.Actions.BaseAction Act = OverAllActiveAction;
                bool needActionGraphicsPaint = false;
                if (Act != null && Act.ShowOnPaint && Act.IsVisible && Act.IsFocused)
                {
                    needActionGraphicsPaint = Act.Draw(false);
                }
                mClipRect = System.Drawing.Rectangle.Empty;
                if (needActionGraphicsPaint)
                    vdRender.DrawImageUnscaled(mWindowGraphics, this.Render.GraphicsContext.ActionBitmap, 0, 0);
                else
                {
                    if (ActiveActionRender.ScreenItemsDraw > 0)
                        vdRender.DrawImageUnscaled(mWindowGraphics, this.Render.GraphicsContext.ScreenBitmap, 0, 0);
                    else
                        vdRender.DrawImageUnscaled(mWindowGraphics, this.Render.GraphicsContext.MemoryBitmap, 0, 0);
                }

                this.mWindowGraphics = null;

                this.Document.EnableTimer(timerWasOn);

                this.Document.mIsOnPaint = false;
                // A context that needs recreating invalidates with an empty rectangle, which
                // Invalidated treats as the whole area.
                if (this.Render != null && this.Render.GraphicsContext != null && this.Render.GraphicsContext.NeedReCreate)
                    this.Render.GraphicsContext.Invalidate(System.Drawing.Rectangle.Empty);
            }
        }

        #region IInvalidate Members
        /// Method called by the ImageRender object when need to be redraw.
        public void Invalidated(object sender, System.Drawing.Rectangle InvalidRect)
        {
            // Requests that arrive during painting are dropped.
            if (Document == null)
                return;
            if (Document.mIsOnPaint)
                return;
            EnsureControl(sender);
            // Dirty areas accumulate. For example, (0,0,10,10) followed by (20,20,5,5) gives the
            // union (0,0,25,25). An empty request resets the area to empty, which Paint treats as
            // the full control.
            if (mClipRect.IsEmpty)
                mClipRect = InvalidRect;
            else if (InvalidRect.IsEmpty)
                mClipRect = Rectangle.Empty;
            else
                mClipRect = Rectangle.Union(mClipRect, InvalidRect);
            // The area is clipped to the render bounds. With a 100x100 render at the origin,
            // (90,90,20,20) becomes (90,90,10,10).
            if (!mClipRect.IsEmpty)
                mClipRect.Intersect(new Rectangle(this.Render.UpperLeft.X, this.Render.UpperLeft.Y, this.Render.Width, this.Render.Height));

            if (this.Render != null && this.Render.GraphicsContext != null)
                this.Render.GraphicsContext.NeedRedraw = true;
        }

        internal MiviTro.Actions.BaseAction GetActionForWindowMessage(object sender, MessageType msgType, System.EventArgs args)
        {
            if (Document == null)
                return null;
            // Locking the document serialises action lookup across layouts that share it. A null
            // is returned when there is no action or it has not started.
            lock (Document)
            {
                EnsureControl(sender);
                MiviTro.Actions.BaseAction action = OverAllActiveAction;
                if (action == null)
                    return null;
                if (!action.IsStarted)
                    return null;
                vdScreenCube3D screenMode = Document.getScreenBlock();
                // A screen cube can substitute another action for this message, so callers may
                // receive an action other than OverAllActiveAction.
                if (screenMode != null)
                    action = screenMode.SetLayoutAction(this, action, msgType, args);

                // Every message except a raw WndProc reactivates the returned action.
                if (msgType != MessageType.WndProc)
                    action.Activated();
                return action;
            }
        }
        #endregion

        public void OnIdle(object sender)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.OnIdle, null);
            if (action == null)
                return;
            // Only the active layout does idle work.
            if (!this.IsActive)
                return;
            bool timerWasOn = this.Document.EnableTimer(false);
            // Actions flagged LOCKTIMER always get OnIdle. Otherwise a pending redraw is flushed
            // first, with BreakOnMessage set to None and NeedRedraw then cleared. Only when no
            // redraw is pending does a focused, visible action get OnIdle.
            if ((action.ValueTypeProp & BaseAction.valueType.LOCKTIMER) == BaseAction.valueType.LOCKTIMER)
                action.OnIdle();
            else if (this.Render.GraphicsContext != null)
            {
                if (this.Render.GraphicsContext.NeedRedraw)
                {
                    this.Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
                    this.ActiveRender.Invalidate(true);
                    this.Render.GraphicsContext.NeedRedraw = false;
                }
                else if (action.IsFocused && action.IsVisible)
                    action.OnIdle();
            }
            // Off Windows, one queued command string is sent to the document per idle call.
            if (!Kernel32.IsWindowsPlatform && ((vdDocument)Document).mCommandStringQue.Count > 0)
                ((vdDocument)Document).SendCommandActionString(((vdDocument)Document).mCommandStringQue.Dequeue());

            this.Document.EnableTimer(timerWasOn);
        }

        public virtual void MouseHover(object sender, System.EventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.MouseHover, e);
            if (action == null)
                return;
            action.MouseHover(e);

        }

        public void DragDrop(object sender, System.Windows.Forms.DragEventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.OnIdle, null);
            if (action == null)
                return;
            // The drop helper sees each drag event before the action does. DragDrop looks up its
            // action with the OnIdle message type and no event arguments.
            mDropImplement.OnDragDrop(e);

            action.DragDrop(e);
        }
        public void DragEnter(object sender, System.Windows.Forms.DragEventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.DragEnter, e);
            if (action == null)
                return;
            mDropImplement.OnDragEnter(e);
            action.DragEnter(e);
        }

        public void DragLeave(object sender, System.EventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.DragLeave, e);
            if (action == null)
                return;
            mDropImplement.OnDragLeave(e);
            action.DragLeave(e);
        }
        public void DragOver(object sender, System.Windows.Forms.DragEventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.DragOver, e);
            if (action == null)
                return;
            mDropImplement.OnDragOver(e);
            action.DragOver(e);
        }

        public void GotFocus(object sender, System.EventArgs e)
        {
            // Focus makes this layout the document's active layout before the action lookup, so
            // the lookup and activation apply to this layout.
            if (Document != null && !this.IsActive)
                Document.ActiveLayOut = this;
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.GotFocus, e);
            if (action == null)
                return;
            action.GotFocus();
        }

        public void LostFocus(object sender, System.EventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.LostFocus, e);
            if (action == null)
                return;
            action.LostFocus();
        }

        public virtual void KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.KeyDown, e);
            if (action == null)
                return;
            action.KeyDown(e);
        }

        public void KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.KeyUp, e);
            if (action == null)
                return;
            action.KeyUp(e);
        }

        /// <summary>
        /// Returns true when the press was consumed by a built-in gesture, in which case the caller
        /// stops. Touch screens never trigger these gestures.
        /// </summary>
        internal bool PreMouseDownAction(object sender, MiviTro.Actions.BaseAction Action, System.Windows.Forms.MouseEventArgs e)
        {
            if (Action == null)
                Action = GetActionForWindowMessage(sender, MessageType.MouseDown, e);
            if (Action == null)
                return false;
            if (MiviTro.Actions.BaseAction.IsTouchScreen)
                return false;
            // The combination is the sum of the numeric hash codes of the mouse button and the
            // pressed key. It is compared with the configured orbit, pan and osnap-dialog
            // bindings, in that order.
            int key = e.Button.GetHashCode() + BaseAction.PressedKeyCode.GetHashCode();
            if (Document.OrbitActionKey.GetHashCode() == key)
            {
                // Orbit is not stacked on an existing rotation, or on an action that holds key and
                // mouse input. The current zoom is saved to history. Only the Left, Right and
                // Middle bits of OrbitActionKey are passed as the rotate button.
                if (!(Action is MiviTro.Professional.ActionUtility.ActionDynamicRot) && (Action.ValueTypeProp & BaseAction.valueType.HOLDKEYANDMOUSEINPUT) != BaseAction.valueType.HOLDKEYANDMOUSEINPUT)
                {
                    Document.AddCurentZoomToHistory();
                    MiviTro.Professional.ActionUtility.ActionDynamicRot rot = new MiviTro.Professional.ActionUtility.ActionDynamicRot(new Point(e.X, e.Y), this, (MouseButtons)((int)Document.OrbitActionKey & (int)(MouseButtons.Left | MouseButtons.Right | MouseButtons.Middle)));
                    this.ActionAdd(rot);
                    if (rot.IsStarted)
                        rot.MouseDown(e);
                    return true;
                }
            }
            else if (Document.PanMouseButton.GetHashCode() == key)
            {
                // Pan is never stacked on an existing pan. It is allowed over a
                // rectangle-selection action even when that action holds key and mouse input.
                if (!(Action is MiviTro.Professional.ActionUtility.ActionPan) && (Action is MiviTro.Actions.ActionGetRectFromPointSelectDCS || (Action.ValueTypeProp & BaseAction.valueType.HOLDKEYANDMOUSEINPUT) != BaseAction.valueType.HOLDKEYANDMOUSEINPUT))
                {
                    Document.AddCurentZoomToHistory("PanMouseButton");
                    MiviTro.Professional.ActionUtility.ActionPan pan = new MiviTro.Professional.ActionUtility.ActionPan(new Point(e.X, e.Y), this);
                    this.ActionAdd(pan);
                    if (pan.IsStarted)
                        pan.MouseDown(e);
                    return true;
                }
            }
            else if (Document.OsnapDialogKey.GetHashCode() + Document.OsnapDialogButton.GetHashCode() == key)
            {
                MiviTro.Professional.Dialogs.OSnapDialog.Show(Document);
                return true;
            }
            return false;
        }

        public virtual void MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            if (Document != null && !this.IsActive)
                Document.ActiveLayOut = this;
            MiviTro.Actions.BaseAction Action = GetActionForWindowMessage(sender, MessageType.MouseDown, e);
            if (Action == null)
                return;
            // While waiting for a point, a press outside the action's area is ignored.
            if (Action.WaitingPoint && !Action.ContainsMouse(e))
                return;
            if (this.PreMouseDownAction(sender, Action, e))
                return;
            // In multi-view mode, a press inside the layout but outside the current viewport moves
            // the waiting action to the visible viewport under the cursor. That press only
            // switches viewports and is not forwarded to the action.
            if ((Action.WaitingPoint) && ((Render.ActionProperties & vdRenderGlobalProperties.ActionFlags.MultiView) != 0))
            {
                Iviewport vp1 = Action.Render.OwnerObject as Iviewport;
                IBaseActionContainer cont = vp1 as MiviTro.Actions.IBaseActionContainer;
                if (vp1 != null && vp1.LayoutRender != null && cont != null)
                {
                    Ilayout layout = vp1.LayoutRender.OwnerObject as Ilayout;
                    Point p = new Point(e.X, e.Y);
                    if (vp1.LayoutRender.Contains(p))
                    {
                        if (!Action.PureContainsMouse(p.X, p.Y))
                        {
                            foreach (Iviewport vp2 in layout.GetVisibleViewports())
                            {
                                if (vp2 != vp1 && vp2 != null && vp2.IsVisible())
                                {
                                    IBaseActionContainer cont2 = vp2 as MiviTro.Actions.IBaseActionContainer;
                                    if (cont2 != null)
                                    {
                                        gPoints clipBoundary = vp2.ClipBoundaryPoints;
                                        // Each candidate's clip boundary is converted to layout
                                        // pixels so it can be tested against the raw mouse
                                        // coordinates.
                                        vp1.LayoutRender.World2Pixelmatrix.Transform(clipBoundary);
                                        MiviTro.Render.Region clipRegion = new MiviTro.Render.Region(clipBoundary);
                                        if (clipRegion.IsPointInside(new gPoint(p.X, p.Y)))
                                        {
                                            Action.Hide();
                                            // The action is detached without finalizing, so it
                                            // keeps its state. It is then pushed onto the target
                                            // viewport after that viewport becomes active.
                                            cont.ActionRemoveLast(false);
                                            ((vdLayout)layout).ActiveViewPort = vp2 as vdViewport;
                                            cont2.ActionAdd(Action);
                                            Action.Show();

                                            return;
                                        }
                                    }
                                }

                            }
                        }
                    }
                }
            }
            Action.MouseDown(e);
        }

        public virtual void MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            MiviTro.Actions.BaseAction Action = GetActionForWindowMessage(sender, MessageType.MouseUp, e);
            if (Action == null)
                return;
            Action.MouseUp(e);
        }

        public virtual void MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            MiviTro.Actions.BaseAction action = GetActionForWindowMessage(sender, MessageType.MouseMove, e);
            if (action == null)
                return;
            // The document's mouse-move event is raised after the action has handled the move,
            // unless the action freezes events.
            this.MouseMoveImp(action, e, false);
            if (!action.FreezeEvents && Document != null)
                ((vdDocument)Document).RaiseActionMouseMove(action);
        }

        public void KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            MiviTro.Actions.BaseAction Action = GetActionForWindowMessage(sender, MessageType.KeyPress, e);
            if (Action == null)
                return;
            Action.KeyPress(e);
        }

        internal bool GetFixMousePos(MiviTro.Actions.BaseAction Action, ref Point gdiPT, ref gPoint cursorpos, ref gPoint orthoPoint, bool BreakOnMessage)
        {
            // The cursor and ortho point in world coordinates come from the active action's mouse
            // position. That result is the return value unless a grip snap happens.
            bool movegrips = this.GetActiveActionMousePotionInWcs(Action, gdiPT, ref cursorpos, ref orthoPoint);
            Action.IsGripLocation = false;
            // Grip snapping applies to point-waiting actions and to the ActionManager itself. For
            // other actions it also needs ShowGripsOnActions.
            if (Action.WaitingPoint || (Action is ActionManager))
            {
                ActionManager actioneditPeacock = GetActionManager();
                if (actioneditPeacock != null)
                {
                    if ((Action is ActionManager) || Action.Render.GlobalProperties.ShowGripsOnActions)
                    {
                        // A snap may rewrite gdiPT, cursorpos and orthoPoint through their ref
                        // arguments. It marks IsGripLocation and forces the return value to false.
                        if (actioneditPeacock.FixGripPos(ref gdiPT, ref cursorpos, ref orthoPoint, true))
                        {
                            Action.IsGripLocation = true;
                            movegrips = false;
                        }
                    }
                }
            }
            return movegrips;
        }
    }
}

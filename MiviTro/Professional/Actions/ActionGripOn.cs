/*
 * Keeps a named selection set of gripped figures for a layout, or a separate one for its
 * viewports, and changes it on left clicks and on Escape. GripSelection finds or creates that set
 * in the document and wires its add and remove events to the layout and to this action; the action
 * forwards each pending change to the document, which may cancel an add. MouseDown either starts a
 * grip-move command when the cursor sits on a grip of a selected figure, toggles the picked
 * figure's group in or out of the set, or runs a window selection when nothing is picked.
 * Perspective views skip the grip-move test. ClearAllGrips empties the set unless a new pick holds
 * exactly the same figures, and Dispose unhooks the handlers and drops the cached set.
 */
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.vdCollections;
using System.Drawing;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Generics;

namespace MiviTro.Professional.Actions
{   
    internal class ActionGripOn : BaseAction
    {
        /// <summary>
        /// Manager that supplies the render, the mouse location and the grip and screen redraw
        /// calls.
        /// </summary>
        private ActionManager mbase;
        public vdLayout mLayout;
        private vdViewport mViewPort;
        /// <summary>
        /// Cached set; null until GripSelection resolves it, and null again after Dispose.
        /// </summary>
        private vdSelection gripset;
        public ActionGripOn(vdLayout layout, vdViewport viewPort, ActionManager baseaction)
        {
            mbase=baseaction;
            mLayout = layout;
            mViewPort = viewPort;
        }
        /// <summary>
        /// Returns the cached set at once; otherwise null while the layout, or the given viewport,
        /// is not registered in a document, and callers treat null as nothing to do. The name is
        /// "VDGRIPSET_" plus the layout handle string H, with "VIEWPORT" appended when a viewport
        /// was given, so every viewport action of one layout shares "VDGRIPSET_HVIEWPORT".
        /// </summary>
        public vdSelection GripSelection()
        {
            if (gripset != null)
                return gripset;
            if (!mLayout.IsDocumentRegister)
                return null;
            if (mViewPort != null && !mViewPort.IsDocumentRegister )
                return null;
            string gripSetName = "VDGRIPSET_" + mLayout.Handle.ToStringValue() + (mViewPort != null  ? "VIEWPORT": "");
            gripset = mLayout.Document.Selections.FindName(gripSetName);
            // Handlers are detached and then attached, so a set found by name is wired once,
            // whether or not an earlier action left it wired.
            if (gripset == null)
            {
                gripset=mLayout.Document.Selections.Add(gripSetName);
            }
            gripset.OnAfterAddItem -= new AfterAddItemEventHandler(mLayout.gripset_OnAfterAddItem);
            gripset.OnUserChanged -= new UserChangedEventHandler(mLayout.gripset_OnUserChanged);
            gripset.OnAddItem -= new AddItemEventHandler(gripset_OnAddItem);
            gripset.OnRemoveItem -= new RemoveItemEventHandler(gripset_OnRemoveItem);
            gripset.OnAfterAddItem += new AfterAddItemEventHandler(mLayout.gripset_OnAfterAddItem);
            gripset.OnUserChanged+=new UserChangedEventHandler(mLayout.gripset_OnUserChanged);
            gripset.OnAddItem+=new AddItemEventHandler(gripset_OnAddItem);
            gripset.OnRemoveItem+=new RemoveItemEventHandler(gripset_OnRemoveItem);
            return gripset;
        }

        /// <summary>
        /// Reports a removal to the document before it happens, flagged true; the return value is
        /// ignored, so removals cannot be vetoed.
        /// </summary>
        void gripset_OnRemoveItem(object sender, object item)
        {
            if (mLayout != null && mLayout.Document != null)
                 mLayout.Document.RaiseOnGripSelectionBeforeModify(mLayout, sender as vdSelection, item as vdFigure, true);
        }

        /// <summary>
        /// The document's answer becomes the cancel flag, so a subscriber can stop a figure from
        /// entering the grip set.
        /// </summary>
        void gripset_OnAddItem(object sender, object item, ref bool cancel)
        {
            if (mLayout != null && mLayout.Document!=null)
                cancel = mLayout.Document.RaiseOnGripSelectionBeforeModify(mLayout, sender as vdSelection, item as vdFigure, false);
        }

        /// <summary>
        /// Handlers are unhooked only when a layout is known. The set itself stays in the
        /// document's Selections, where GripSelection finds it again by name.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (gripset != null) 
            {
                if (mLayout != null)
                {
                    gripset.OnAfterAddItem -= new AfterAddItemEventHandler(mLayout.gripset_OnAfterAddItem);
                    gripset.OnUserChanged -= new UserChangedEventHandler(mLayout.gripset_OnUserChanged);
                    gripset.OnAddItem -= new AddItemEventHandler(gripset_OnAddItem);
                    gripset.OnRemoveItem -= new RemoveItemEventHandler(gripset_OnRemoveItem);
                }
                gripset = null;
            }
        }

        
        /// <summary>
        /// A later Dispose call finds gripset null and does nothing beyond base.Dispose.
        /// </summary>
        ~ActionGripOn()
        {
            Dispose();
        }

        /// <summary>
        /// Does nothing if GripSelection was never resolved, so Escape before any click has no
        /// effect. When newgripset is given and holds exactly the figures already gripped,
        /// newgripset is emptied instead and the set is kept, so the caller's add loop has nothing
        /// to do. For example, set {A,B} with pick {B,A} changes nothing, while pick {A} clears
        /// everything.
        /// </summary>
        internal void ClearAllGrips(vdSelection newgripset=null)
        {
            if (gripset == null)
                return;
            vdSelection selset = GripSelection();
            if (selset == null)
                return;
            if (selset.Count > 0)
            {
                bool doit = false;
                if (newgripset != null && newgripset.Count > 0)
                {
                    foreach (vdFigure fig in newgripset)
                    {
                        // Once a difference is found, both loops exit at their first step.
                        if (doit)
                            break;
                        if (!selset.FindItem(fig))
                        {
                            doit = true;
                            break;
                        }
                    }

                    foreach (vdFigure fig in selset)
                    {
                        if (doit)
                            break;
                        if (!newgripset.FindItem(fig))
                        {
                            doit = true;
                            break;
                        }
                    }
                    if (!doit)
                    {
                        newgripset.RemoveAll();
                        return;
                    }
                    foreach (vdFigure fig in selset)
                        fig.ShowGrips = false;
                    // The flag is raised only around the bulk removal; MouseDown uses the same
                    // bracket around its own adds and removes. This path skips redraw and events
                    // because the caller does them after adding.
                    selset.ForceFireFilterFigure = true;
                    selset.RemoveAll();
                    selset.ForceFireFilterFigure = false;
                    return;
                }
                // Runs while the set still holds its figures with grips on, before any of them is
                // hidden or removed.
                if (Render.PerspectiveMod == MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON)
                    selset.InvalidateWithGripSize();
                foreach (vdFigure fig in selset)
                {
                    fig.ShowGrips = false; 
                }
                selset.ForceFireFilterFigure = true;
                selset.RemoveAll();
                selset.ForceFireFilterFigure = false;
                // The plain clear has no follow-up from a caller, so it redraws grips and the
                // screen and raises the user-changed event itself.
                mbase.DrawGrips();
                mbase.ReFreshScreen();
                selset.RaiseOnUserChanged();
            }
        }

        public override void KeyDown(KeyEventArgs e)
        {
            // 27 is the Escape key code.
            if (e.KeyValue == 27)
            {
                ClearAllGrips();
            }
        }

        public override ActionWrapperRender Render
        {
            get
            {
                return mbase.Render;
            }
        }

        public override void MouseDown(MouseEventArgs e)
        {
            // Read before the location and button checks; a missing mouse location or any button
            // but the left ends the call.
            bool perspective = Render.PerspectiveMod == MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON;
            gPoint p = mbase.MouseLocation;
            if (p == null)
                return;
            
            if (e.Button != MouseButtons.Left) 
                return;
            vdSelection selset = GripSelection();
            if (selset == null)
                return;
            // Same pick-and-toggle logic as below, without the grip-move test, plus an update of
            // each changed item and an invalidate limited to their bounds.
            if (perspective)
            {
                vdFigure entity = null;
                bool changed = false;
                // A filter selection wins; only without one is the figure under the cursor picked,
                // using the scaled pick size.
                entity = mLayout.getFilterSelect(mbase, vdDocument.LockLayerMethodEnum.EnableGetObjectGrip, VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);
                if (entity == null)
                    entity = mLayout.GetEntityFromPoint(new System.Drawing.Point(e.X, e.Y), Render.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.EnableGetObjectGrip);

                // Frozen layers and a lock method that includes frozen layers, plus
                // EnableGetObjectGrip only if the current method already has it, are pushed after
                // the pick and popped before returning.
                mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);
                mLayout.Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.IncludeFrozenLayers |
                        ((mLayout.Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) == 0 ? 0 : vdDocument.LockLayerMethodEnum.EnableGetObjectGrip));

                // True only if every bit of the select-action key mask is present in the pressed
                // keys; with mask 0b0110, pressed 0b0111 passes and 0b0100 fails.
                bool selectActionKeyPressed = ((int)PressedKeyCode & (int)Render.GlobalProperties.SelectActionKey) == (int)Render.GlobalProperties.SelectActionKey;

                if (entity != null)
                {
                    // Private holder for the picked figure's whole group, with events frozen so
                    // filling it raises nothing.
                    vdSelection sel = new vdSelection();
                    sel.FreezeEvents = true;
                    sel.SetUnRegisterDocument(mLayout.Document); 
                    entity.GetGroupEntities(ref sel, vdSelection.AddItemCheck.Nochecking);
                    // Without the select key or PickAdd, the new group replaces the current grips.
                    if (!selectActionKeyPressed && !Render.GlobalProperties.PickAdd)
                        ClearAllGrips(sel);

                    selset.ForceFireFilterFigure = true;
                    // Collects the bounds of every figure that changes, for the targeted
                    // invalidate.
                    Box inflate = new Box();
                    foreach (vdFigure item in sel)
                    {
                        // With the select key a gripped figure is toggled off; any figure not yet
                        // in the set is added, key or not.
                        if (selectActionKeyPressed && selset.FindItem(item))
                        {
                            selset.IgnoreGroups = true;
                            selset.RemoveItem(item);
                            selset.IgnoreGroups = false;
                            item.ShowGrips =false;
                            changed = true;
                            item.Update();
                            inflate.AddBox(item.BoundingBox);
                        }
                        else if (!selset.FindItem(item))
                        {
                            selset.IgnoreGroups = true;
                            // Grips are shown only when AddItem accepts the figure, since
                            // invisible figures can be dropped.
                            if (selset.AddItem(item, true, vdSelection.AddItemCheck.RemoveInVisibleEntities))
                            {
                                item.ShowGrips =true;
                                changed = true;
                                item.Update();
                                inflate.AddBox(item.BoundingBox);
                            }
                            selset.IgnoreGroups = false;
                        }
                    }

                    selset.ForceFireFilterFigure = false;
                    if (changed)
                    {
                        mbase.DrawGrips();
                        // An emptied set makes the whole screen refresh.
                        if (selset.Count == 0)
                            mbase.ReFreshScreen();
                        mbase.Draw();
                        // Pads the changed bounds by one pixel plus half a grip; pixel size 0.01
                        // and grip size 10 give 0.01 × 6 = 0.06 drawing units.
                        if (!Render.GraphicsContext.NeedRedraw)
                            Render.Invalidate(inflate, Render.PixelSize * (1.0 + (Render.GlobalProperties.GripSizeScaled / 2.0)), false);
                        selset.RaiseOnUserChanged();
                    }
                }
                mLayout.Document.PopLayoutFrozenLayers();
                mLayout.Document.LockLayerMethodStack.Pop();
                return;
            }
            // WPoint gives the pixel position used for picking; TPoint gives the view position
            // tested against grips.
            gPoint WPoint = Render.World2Pixelmatrix.projectTransform(p);
            gPoint TPoint = Render.CurrentMatrix.Transform(p);
            Point pixelLevel = new Point((int)WPoint.x, (int)WPoint.y);

            // A grip drag starts only with no key held and the manager reporting the cursor on a
            // grip.
            if (PressedKeyCode == 0 && mbase.IsGripLocation)
            {
                Box bx = new Box();
                bx.AddPoint(TPoint);

                // The hit box around the cursor is widened by half the grip size converted from
                // pixels to drawing units.
                bx.AddWidth(Render.GlobalProperties.GripSizeScaled * Render.PixelSize / 2.0);

                // selset1 and grips stay parallel: entry n of grips holds the grip indexes hit on
                // figure n.
                vdSelection selset1 = new vdSelection();
                vdArray<Int32Array> grips = new vdArray<Int32Array>();
                // Start point of the drag, in user coordinates, for the move command.
                gPoint sps = mLayout.Document.World2UserMatrix.Transform(p);
                foreach (vdFigure item in selset)
                {
                    Int32Array arr = mLayout.getGripIndexes(item, bx);
                    if (arr.Count == 0)
                        continue;
                    selset1.AddItem(item, false, vdSelection.AddItemCheck.Nochecking, true);
                    grips.AddItem(arr);
                }
                if (selset1.Count > 0)
                {
                    // The manager is hidden while the move command runs to completion, shown again
                    // unless on a touch screen, and the return skips picking.
                    mbase.Hide();
                    CmdMoveGripPoints gm = new CmdMoveGripPoints(sps, mLayout, selset1, grips);
                    mLayout.ActionAdd(gm);
                    mLayout.Document.ActionWaitToFinish(gm, true);
                    if (!IsTouchScreen)
                        mbase.Show();
                    return;
                }
            }
            vdFigure fig = null;
            bool chfig = false;
            // Same pick as the perspective branch, but without per-item updates or the targeted
            // invalidate.
            fig = mLayout.getFilterSelect(mbase, vdDocument.LockLayerMethodEnum.EnableGetObjectGrip, VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);
            if (fig == null)
                fig = mLayout.GetEntityFromPoint(pixelLevel, Render.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.EnableGetObjectGrip);

            mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort );
            mLayout.Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.IncludeFrozenLayers |
                    ((mLayout.Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) == 0 ? 0 : vdDocument.LockLayerMethodEnum.EnableGetObjectGrip ));

            bool selectActionKeyPressed1 = ((int)PressedKeyCode & (int)Render.GlobalProperties.SelectActionKey) == (int)Render.GlobalProperties.SelectActionKey;
            if (fig != null)
            {
                vdSelection sel = new vdSelection();
                sel.FreezeEvents = true;
                sel.SetUnRegisterDocument(mLayout.Document);
                fig.GetGroupEntities(ref sel, vdSelection.AddItemCheck.Nochecking);
                if (!selectActionKeyPressed1 && !Render.GlobalProperties.PickAdd )
                    ClearAllGrips(sel);

                selset.ForceFireFilterFigure = true;
                foreach (vdFigure item in sel)
                {
                    if (selectActionKeyPressed1 && selset.FindItem(item))
                    {
                        selset.IgnoreGroups = true;
                        selset.RemoveItem(item);
                        selset.IgnoreGroups = false;
                        item.ShowGrips = false;
                        chfig = true;
                    }
                    else if (!selset.FindItem(item))
                    {
                        selset.IgnoreGroups = true;
                        if (selset.AddItem(item,true, vdSelection.AddItemCheck.RemoveInVisibleEntities))
                        {
                            item.ShowGrips=true;
                            chfig = true;
                        }
                        selset.IgnoreGroups = false;
                    }
                }
                selset.ForceFireFilterFigure = false;
                if (chfig)
                {
                    mbase.DrawGrips();
                    if (selset.Count == 0)
                        mbase.ReFreshScreen();
                    mbase.Draw();
                    selset.RaiseOnUserChanged();
                }
            }
            else
            {
                // No figure under the cursor starts a window selection whose first corner is the
                // click point.
                vdSelection selset1 = null;
                mLayout.Document.IsGripWindowSelection = true;
                Box bx;
                // The pixel is turned into a view point at depth -1 before it is handed to the
                // window selection.
                MiviTro.Actions.StatusCode status = mLayout.ActionUtility.getUserStartWindowSelection(true, mLayout.Document.Pixel2ViewMatrix .projectTransform(new gPoint(pixelLevel.X, pixelLevel.Y, -1)), out selset1, out bx);
                mLayout.Document.IsGripWindowSelection = false;
                if (status == MiviTro.Actions.StatusCode.Success)
                {
                    if (!selectActionKeyPressed1 && !Render.GlobalProperties.PickAdd)
                        ClearAllGrips( selset1);
                    selset.ForceFireFilterFigure = true;
                    foreach (vdFigure item in selset1)
                    {
                        // With the select key every window item toggles; without it only items not
                        // yet gripped are added. Grips are set on before AddItem, whatever AddItem
                        // decides.
                        if (selectActionKeyPressed1)
                        {
                            if (selset.FindItem(item))
                            {
                                item.ShowGrips = false;
                                selset.IgnoreGroups = true;
                                selset.RemoveItem(item);
                                selset.IgnoreGroups = false;
                                chfig = true;
                            }
                            else
                            {
                                item.ShowGrips = true;
                                selset.AddItem(item,false,vdSelection.AddItemCheck.RemoveInVisibleEntities,true);
                                chfig = true;
                            }
                        }
                        else if (!selset.FindItem(item))
                        {
                            item.ShowGrips =true;
                            selset.AddItem(item, false, vdSelection.AddItemCheck.RemoveInVisibleEntities, true);
                            chfig = true;
                        }
                    }
                    // The window result is emptied once its items are copied into the grip set.
                    selset1.RemoveAll();
                    selset.ForceFireFilterFigure = false;
                    if (chfig)
                    {
                        mbase.DrawGrips();
                        if (selset.Count == 0)
                            mbase.ReFreshScreen();
                        // Unlike the pick path, no full Draw is issued here.
                        selset.RaiseOnUserChanged();
                    }
                }
            }
            // Pops match the pushes made before the pick was handled.
            mLayout.Document.PopLayoutFrozenLayers();
            mLayout.Document.LockLayerMethodStack.Pop();
        }
    }
}

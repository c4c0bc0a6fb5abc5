/*
 * An interactive action that builds a multi-object selection for one layout, either from keywords
 * passed to Parse or from mouse clicks and drag windows. Every choice goes into one vdSelection
 * held by the action, and Value returns that set unless a user value was set. After each change
 * the set is highlighted by DrawSelection, which draws the selected figures in screen mode through
 * DrawItems for each view. A right-click, an empty reply or a string accepted by the base parser
 * finishes the action, and Escape cancels it. Ending or deactivating refreshes the layout control
 * so the highlight is erased.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Dialogs;
using MiviTro.Actions;
using MiviTro.Render;

namespace MiviTro.Professional.ActionUtility
{
    internal class ActionSelectEntities : BaseAction
    {       
        /// <summary>
        /// The set that every keyword and mouse pick adds to or replaces. It is either the caller's
        /// set or a new empty one, so it is never null after construction.
        /// </summary>
        private vdSelection mDefaultSelection;
        private vdLayout mLayout;

        public override bool DeActivated()
        {
            // The control is refreshed only when the base deactivation succeeds. When it fails,
            // the highlight stays on screen.
            if (!base.DeActivated())
                return false;
            mLayout.RefreshGraphicsControl(this.Render.control);
            return true;
        }
        public override void Start()
        {
            base.Start();
        }
        protected override void End()
        {
            base.End();
            // The base End runs first, then the refresh redraws the control without the
            // highlighted selection.
            mLayout.RefreshGraphicsControl(this.Render.control);
        }

        /// <summary>
        /// A null selset gets a fresh empty selection. In both cases its event freezing comes from
        /// freezeSelectionEvents and it is tied to the layout's document. layout must not be null,
        /// because its Document is read here.
        /// </summary>
        public ActionSelectEntities(vdLayout layout, vdSelection selset, bool freezeSelectionEvents)
        {
            this.ValueTypeProp = valueType.MULTIOBJECTSELECT;
            mLayout = layout;
            if (selset == null)
                mDefaultSelection = new vdSelection();
            else mDefaultSelection = selset;
            mDefaultSelection.FreezeEvents = freezeSelectionEvents;
            mDefaultSelection.SetUnRegisterDocument(mLayout.Document);
        }

        public override bool UserWaiting
        {
            // The action keeps waiting for input until it is finished or cancelled.
            get { return true; }
        }
        public override object Value
        {
            get
            {
                // A value stored in mUserValue by the base takes priority over the accumulated
                // selection.
                if (mUserValue != null)
                    return mUserValue;
                return mDefaultSelection; 
            }
        }
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            // Input that arrives before Start is refused.
            if (!IsStarted)
                return false; 
            // An empty reply accepts what is already selected and finishes the action.
            if (string.Compare(value, "", true) == 0)
            {
                mIsParsed = true;
                FinishAction(this);
                return true;
            }

            // The base parser is tried before the keywords. Any string it accepts finishes the
            // action and is never handled as a keyword below.
            if (base.Parse(value, user2world, lunits, aunits))
            {
                mIsParsed = true;
                FinishAction(this);
                return true;
            }

            if (String.Compare(value, "all", true) == 0)
            {
                // Selects in All mode with no points. The action does not finish, so the user can
                // keep adding.
                mDefaultSelection.Select(RenderSelect.SelectingMode.All, null);
                DrawSelection(this.Render); 
                mIsParsed = true;
                return true;

            }
            else if (String.Compare(value, "prev", true) == 0)
            {
                vdSelection selset = mLayout.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                // The returned set is compared by reference, so the default set is never appended
                // to itself.
                if (selset != mDefaultSelection)
                    mDefaultSelection.AddRange(selset, vdSelection.AddItemCheck.Nochecking);

                DrawSelection(this.Render);
                mIsParsed = true;
                return true;

            }
            else if (value.StartsWith("h_", StringComparison.InvariantCultureIgnoreCase))
            {
                vdEntities entcol = mLayout.LayoutOrViewPortEntities();
                if (entcol.Count == 0)
                    return false;

                // The text after "h_" is parsed as a signed long and cast to a handle. For
                // example, "h_42" looks up handle 42. A suffix that is not an integer makes
                // long.Parse throw a FormatException.
                vdFigure pEnt = mLayout.Document.FindFromHandle(new vdHandle((ulong)long.Parse(value.Substring(2))), typeof(vdFigure)) as vdFigure;
                // The figure must belong to the current layout or viewport entities, or the input
                // is rejected.
                if (!entcol.FindItem(pEnt))
                    return false;

                bool bVisible = true;
                if (!pEnt.IsVisible())
                    bVisible = false;

                // Hidden figures are rejected with false and are not added.
                if (!bVisible)
                    return false;

                // A figure already in the set is skipped, so there are no duplicates and no
                // redraw. The input still counts as parsed.
                if (!mDefaultSelection.FindItem(pEnt))
                {
                    mDefaultSelection.AddItem(pEnt, false, vdSelection.AddItemCheck.Nochecking);
                    DrawSelection(this.Render);
                }
                mIsParsed = true;
                return true;

            }
            else if (String.Compare(value, "last", true) == 0)
            {
                vdEntities entcol = mLayout.LayoutOrViewPortEntities();
                if (entcol.Count == 0)
                    return false;

                // Takes the final item of the collection. With 5 entities this is index 4.
                vdFigure pEnt = entcol[entcol.Count - 1];
                bool bVisible = true;
                if (!pEnt.IsVisible())
                    bVisible = false;

                if (!bVisible)
                    return false;

                if (!mDefaultSelection.FindItem(pEnt))
                {
                    mDefaultSelection.AddItem(pEnt, false, vdSelection.AddItemCheck.Nochecking);
                    DrawSelection(this.Render);
                }
                mIsParsed = true;
                return true;

            }
            else if (String.Compare(value, "w", true) == 0)
            {
                Box rects = null;
                mLayout.Document.Prompt("Pick Window Points:");
                // The user picks a rectangle. Its Box corners become the point list for
                // WindowRectangle mode, and the prompt is cleared afterwards.
                mLayout.ActionUtility.getUserRectViewCS((gPoint)null, out rects);
                mLayout.Document.Prompt(null);
                gPoints polypnts = new gPoints();
                polypnts.AddRange(rects);

                bool res = mDefaultSelection.Select(RenderSelect.SelectingMode.WindowRectangle, polypnts);

                OnGetUserParsed(polypnts);
                DrawSelection(this.Render);
                // The result of Select becomes both mIsParsed and the return value. The action
                // does not finish, so picking can continue.
                mIsParsed = res;
                return res;
            }
            else if (String.Compare(value, "c", true) == 0)
            {
                Box rects = null;
                mLayout.Document.Prompt("Pick Window Points:");
                mLayout.ActionUtility.getUserRectViewCS((gPoint)null, out rects);
                mLayout.Document.Prompt(null);
                gPoints polypnts = new gPoints();
                polypnts.AddRange(rects);

                // Same flow as "w", but in crossing mode.
                bool res = mDefaultSelection.Select(RenderSelect.SelectingMode.CrossingWindowRectangle, polypnts);

                OnGetUserParsed(polypnts);
                DrawSelection(this.Render);
                mIsParsed = res;
                return res;
            }
            else if (String.Compare(value, "wp", true) == 0)
            {
                mLayout.Document.Prompt("Pick Polygon Points:");
                // The polygon modes differ only in the two flags passed here and in the
                // SelectingMode used below.
                gPoints polypnts = mLayout.ActionUtility.getUserPerigramViewCS(true, false);
                mLayout.Document.Prompt(null);

                bool res = mDefaultSelection.Select(RenderSelect.SelectingMode.WindowPolygon, polypnts);

                OnGetUserParsed(polypnts);
                DrawSelection(this.Render);
                mIsParsed = res;
                return res;
            }
            else if (String.Compare(value, "cp", true) == 0)
            {
                mLayout.Document.Prompt("Pick Polygon Points:");
                gPoints polypnts = mLayout.ActionUtility.getUserPerigramViewCS(true, true);
                mLayout.Document.Prompt(null);

                bool res = mDefaultSelection.Select(RenderSelect.SelectingMode.CrossingWindowPolygon, polypnts);

                OnGetUserParsed(polypnts);
                DrawSelection(this.Render);
                mIsParsed = res;
                return res;
            }
            else if (String.Compare(value, "fp", true) == 0)
            {
                mLayout.Document.Prompt("Pick Polygon Points:");
                // The fence passes false as the first flag, while the window and crossing polygons
                // pass true.
                gPoints polypnts = mLayout.ActionUtility.getUserPerigramViewCS(false, true);
                mLayout.Document.Prompt(null);
                
                bool res = mDefaultSelection.Select(RenderSelect.SelectingMode.Fence, polypnts);

                OnGetUserParsed(polypnts);
                DrawSelection(this.Render);
                mIsParsed = res;
                return res;
            }
            else if (String.Compare(value, "grip", true) == 0)
            {
                vdSelection gripselection = mLayout.Document.GetGripSelection();
                // Unlike the additive keywords, this one replaces the set. It acts only when a
                // non-empty grip selection exists; otherwise it falls through to return false.
                if (gripselection != null && gripselection.Count > 0)
                {                   
                    mDefaultSelection.RemoveAll();
                    mDefaultSelection.AddRange(gripselection, vdSelection.AddItemCheck.Nochecking);
                    DrawSelection(this.Render);
                    mIsParsed = true;
                    return mIsParsed;
                }
            }
            else if (String.Compare(value, "ls", true) == 0)
            {
                vdSelection lassoselection = null;
                gPoints polypnts;
                // The lasso result replaces the set only when the lasso returns Success.
                if (mLayout.Document.ActionUtility.getUserStartLassoSelection(false, null, out lassoselection, out polypnts ) == StatusCode.Success)
                {
                   
                    mDefaultSelection.RemoveAll();
                    mDefaultSelection.AddRange(lassoselection, vdSelection.AddItemCheck.Nochecking);
                    DrawSelection(this.Render);
                    mIsParsed = true;
                    return mIsParsed;
                }
            }
            else if (String.Compare(value, "fi", true) == 0)
            {
                vdSelection filtered = frmFilterEntities.Show(mLayout.Document, mLayout.Document.ActionControl);
                // A null result from the filter dialog leaves the set untouched and returns false.
                if (filtered != null)
                {
                    
                    mDefaultSelection.RemoveAll();
                    mDefaultSelection.AddRange(filtered, vdSelection.AddItemCheck.Nochecking);
                    DrawSelection(this.Render);
                    mIsParsed = true;
                    return mIsParsed;
                }
            }
            // Unknown keywords, and grip, lasso or filter attempts that yield nothing, return
            // false with mIsParsed left unchanged.
            return false;
        }
        /// <summary>
        /// A hook that is empty here. It receives the point list used by the window, polygon and
        /// fence keywords. From MouseDown it receives the drag rectangle's points, or null when a
        /// single entity was clicked.
        /// </summary>
        protected virtual void OnGetUserParsed(gPoints pts)
        {

        }
        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);
            // Key value 27 is Escape, which cancels the action.
            if (e.KeyValue == 27)
                CancelAction(this);
        }
        public override void MouseDown(MouseEventArgs e)
        {
            base.MouseDown(e);

            // A right-click finishes the action, and any button other than left is ignored.
            if (e.Button == MouseButtons.Right)
            {
                FinishAction(this);
                return;
            }
            if (e.Button != MouseButtons.Left) return;
            if (MouseLocation == null) return;
            // The pixel point is used for the pick hit test. The transformed world point is used
            // as the corner of a window drag.
            Point pt = this.Render.World2Pixelmatrix.Transform2GDIPoint(MouseLocation);

            gPoint pt1 = MouseLocation;
            gPoint point = this.Render.CurrentMatrix.Transform(pt1);


            // The layout's filter gets the first chance to supply a figure. Otherwise the entity
            // under the cursor within the scaled pick size is used.
            vdFigure figParam = mLayout.getFilterSelect(this, vdDocument.LockLayerMethodEnum.EnableAddToSelections, Constants.VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);

            if (figParam == null)
                figParam = mLayout.GetEntityFromPoint(pt, this.Render.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.EnableAddToSelections);
            
            bool selectingKeyDown = false;
            // The modifier counts as held only when every bit of SelectActionKey is in
            // PressedKeyCode.
            if ((PressedKeyCode & this.Render.GlobalProperties.SelectActionKey ) == this.Render.GlobalProperties.SelectActionKey)
                selectingKeyDown = true;

            vdSelection selset = null;
            Box Rects = null;
            if (figParam == null)
            {
                // When nothing was hit, a window drag starts from the point. Any status other than
                // Success cancels the whole action, before the frozen layers are pushed.
                if ( mLayout.ActionUtility.getUserStartWindowSelection(true, point, out selset , out Rects) != StatusCode.Success)
                {
                    CancelAction(this);
                    return;
                }
            }

            // Pushed here and popped after the loop, so the push and pop stay balanced on this
            // path.
            mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);
            if (figParam != null)
            {
                // A single hit is wrapped in a temporary set, so clicks and windows share the loop
                // below.
                selset = new vdSelection();
                selset.SetUnRegisterDocument(mLayout.Document);
                selset.AddItem(figParam, false, vdSelection.AddItemCheck.RemoveInVisibleEntities);
            }

            if ( !selectingKeyDown  )
            {
                // Without the modifier and with PickAdd off, each pick replaces the previous
                // selection.
                if (!this.Render.GlobalProperties.PickAdd)
                    mDefaultSelection.RemoveAll();
            }
            // IgnoreGroups is true only while the loop runs and is reset to false afterwards.
            mDefaultSelection.IgnoreGroups = true;
            bool res;
            foreach (vdFigure fig in selset)
            {                
                res = mDefaultSelection.FindItem(fig);

                if (selectingKeyDown)
                {
                    // With the modifier held, each picked figure toggles: it is removed if already
                    // in the set, otherwise it is added.
                    if (res)
                        mDefaultSelection.RemoveItem(fig);
                    else
                        mDefaultSelection.AddItem(fig, false, vdSelection.AddItemCheck.RemoveInVisibleEntities);
                }
                else
                {
                    if (!res)
                        mDefaultSelection.AddItem(fig, false, vdSelection.AddItemCheck.RemoveInVisibleEntities);
                }
            }

            // The temporary set is emptied once its items have been copied.
            selset.RemoveAll();

            OnGetUserParsed(Rects != null ? Rects.TogPoints() : null);
            mDefaultSelection.IgnoreGroups = false;
            mLayout.Document.PopLayoutFrozenLayers();

            // In these cases items may have left the set, so a full refresh is needed. Drawing
            // only paints current items and would leave stale highlights.
            if (selectingKeyDown || !this.Render.GlobalProperties.PickAdd)
            {
                mLayout.RefreshGraphicsControl(null);
                return;
            }

            // In the purely additive case it is enough to draw the selection over the existing
            // image.
            DrawSelection(Render);
        }

        public override bool ShowOnPaint
        {
            get
            {
                return false;
            }
        }
        public override bool ContainsScreenPaints
        {
            get
            {
                // Screen paints are reported only while the selection holds at least one figure.
                return ( mDefaultSelection != null && mDefaultSelection.Count > 0);
                
            }
        }
        public override void ScreenPaint(ActionWrapperRender render)
        {
            // Nothing is painted before Start. After that the base paint runs, then the highlight
            // is drawn on top.
            if (!IsStarted)
                return;

            base.ScreenPaint(render);            
            DrawSelection(render);
        }

        /// <summary>
        /// The callback run by MultiViewDraw for each view. It draws every visible selected figure
        /// whose bounding box passes IsBoundaryClip and advances the progress meter for each item.
        /// The resulting status is returned to the caller.
        /// </summary>
        protected virtual vdRender.DrawStatus DrawItems(BaseAction action, vdRender vportrender = null)
        {

            vdRender render = action.Render; 
           
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
            vdSelection Selection = mDefaultSelection;
            if (Selection != null && mLayout != null && mLayout.Document != null)
            {
                vdFigure pFig;
                if (Selection.Count > 0)
                {
                    mLayout.Document.MeterProgress.start("Rendering Selection", Selection.Count);
                    foreach (vdFigure pFigItem in Selection)
                    {
                        mLayout.Document.MeterProgress.Progress();
                        pFig = pFigItem;

                        // The loop stops with Break when a Draw call returned Break or when the
                        // message queue holds pending input. This lets user input interrupt a long
                        // redraw of a large selection.
                        if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                        {
                            status = vdRender.DrawStatus.Break;
                            break;
                        }
                        
                        if (pFig.IsVisible() && render.IsBoundaryClip(pFig.BoundingBox))
                        {
                            status = pFig.Draw(render);
                        }
                    }
                    mLayout.Document.MeterProgress.stop();
                }
            }
            return status;
        }

        /// <summary>
        /// Remembers whether drawing had already started and the previous screen mode. It starts
        /// and ends drawing only when it was not started by the caller, and restores the screen
        /// mode at the end.
        /// </summary>
        protected void DrawSelection(ActionWrapperRender render)
        {

            bool isstarted = render.Started;
            bool useScreenMode = render.SetScreenMode(true);

            if (!isstarted) render.StartDraw(true);
            if (render.Started)
            {
                // Action freezing and the highlight filter are pushed and popped in matching pairs
                // around the multi-view draw.
                mLayout.Document.PushFreezeActionsTrue();
                render.PushHighLightFilter(vdRender.HighLightFilter.On);
                ActionEntity.MultiViewDraw(this, DrawItems);
                render.PopHighLightFilter();
                mLayout.Document.PopFreezeActions();

                if (!isstarted)
                    render.EndDraw();
            }

            render.SetScreenMode(useScreenMode);
        }
    }
}

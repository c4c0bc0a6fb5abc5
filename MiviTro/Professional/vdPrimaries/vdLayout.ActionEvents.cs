/*
 * Manages the stack of interactive actions that a layout owns and routes each action's events back
 * into the layout and its document. ActionAdd deactivates the current top action, pushes the new
 * one and wires its draw, mouse, timer and lifecycle events to the handlers here. It then cancels
 * the new action if the document, the perspective mode or a start handler rejects it. When a
 * viewport is active and the stack is not empty, ActionAdd hands the action to that viewport
 * instead. On mouse moves and idle ticks, Select3d renders the scene into a selection render
 * around the cursor to find the entity under it. The result drives figure
 * MouseEnter/MouseLeave/MouseMove, the selection-preview highlight, osnap markers and tooltips.
 * Select3d needs the active render to be a MultiRender that is not already drawing, and it wraps
 * its work in paired push/pop calls on the document for frozen actions and frozen layers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Exceptions;
using vdStringArray = System.Collections.Specialized.StringCollection;
using RenterSelectObjectArray = MiviTro.Render.RenderSelect.RenterSelectObjectArray;
using System.Runtime.InteropServices;
using System.Xml.Serialization;

namespace MiviTro.Professional.vdPrimaries
{
    [TypeConverter(typeof(LayoutTypeConverter))]
    /// <summary>
    /// Represents a vdLayout.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayout))]
    [Guid("10A6351D-965C-4391-8AA7-E81C8E63B2E8")]
    public partial class vdLayout : vdPrimary, MiviTro.Professional.UndoRedo.IInvalidate, IvdLayout, IvdRenderingView, MiviTro.Render.IgrPrinterProperties, MiviTro.Render.IHasDocument, MiviTro.Actions.IBaseActionContainer, MiviTro.Render.Ilayout
    {
        private MiviTro.Professional.DragDrop.DropTarget mDropImplement;
        private MiviTro.Professional.ActionUtility.Utility mActionUtility;
        private System.Drawing.Graphics mWindowGraphics;
        private System.Windows.Forms.Cursor saveCursor;
        private double mElevation;
        private MiviTro.Render.vdRender.GridDrawingStyle mGridDrawingStyle;
        [IgnoreFromObjectWalker]
        private GridMeasured mGridMeasured;
        private bool mDisableScreenPaint;
        private bool mDisableShowPrinterPaper;
        /// <summary>
        /// Stack of running actions; the top entry is ActiveAction and lower entries are
        /// deactivated, hidden actions waiting beneath it. It is created lazily by Actions, so read
        /// it through that property.
        /// </summary>
        private System.Collections.Stack m_Actions;
        private vdEntities mEntities;
        private string mName;
        private MiviTro.Professional.vdFigures.vdViewport mActiveViewPort;
        private Box mLimits;
        private bool mGridMode;
        private bool mSnapMode;
        private bool mOrthoMode;
        private MiviTro.Professional.Actions.PolarTrackActionFlags mPolarTrackActionFlag;
        private bool mPolarTrack;
        private bool mPolarTrackLock;
        [IgnoreFromObjectWalker]
        private vdSectionClips mSections;

        /// <summary>
        /// Cancels the running action when the layout is deactivated; Activated below is an empty
        /// virtual hook that derived layouts can override.
        /// </summary>
        internal virtual void DeActivated()
        {
            CancelAction(false);
        }

        internal virtual void Activated()
        {
        }

        [BrowsableAttribute(false)]
        [XmlIgnoreAttribute]
        /// <summary> 
        /// Gets the vdActions collection of this object.
        /// </summary>
        public System.Collections.Stack Actions
        {
            get
            {
                // Lazy creation means Actions never returns null, which ActionAdd, ActiveAction
                // and ActionRemoveAll rely on when they read Count.
                if (m_Actions == null)
                    m_Actions = new System.Collections.Stack();
                return m_Actions;
            }
        }

        [BrowsableAttribute(false)]
        [ComVisible(false)]
        /// <summary> 
        /// Gets the active vdAction object.
        /// </summary>
        public MiviTro.Actions.BaseAction ActiveAction
        {
            get
            {
                // Peek returns the top action without removing it; an empty stack yields null.
                if (Actions == null || Actions.Count == 0)
                    return null;
                if (Actions != null)
                    return ((MiviTro.Actions.BaseAction)Actions.Peek());
                return null;
            }
        }


        /// <summary> 
        /// Starts the action defined in action variable.
        /// </summary>
        [ComVisible(false)]
        public void ActionAdd(MiviTro.Actions.BaseAction action)
        {
            // With an active viewport and at least one action already on this layout's stack, the
            // new action goes to the viewport's own stack and nothing is pushed or wired here.
            if (ActiveViewPort != null && this.Actions.Count > 0)
            {
                ActiveViewPort.ActionAdd(action);
                return;
            }

            // The current top action can veto the new one through AllowDeactivateFromAction; a
            // veto drops the new action before it is started or pushed. Otherwise the old action
            // is deactivated and hidden but stays on the stack underneath.
            if (ActiveAction != null)
            {
                if (!ActiveAction.AllowDeactivateFromAction(action))
                    return;
                ActiveAction.DeActivated();
                ActiveAction.Hide();
            }
            action.SetsupportObjectSnapObject(Document);
            // Unless the document preserves each action's own osnap setting, the new action takes
            // the document's current osnap mode.
            if (!Document.OsnapModePreserve) action.OsnapOverrideMode = Document.osnapMode;

            // The action's render is assigned before Start is called; Owner is set and the push
            // happens only after Start returns.
            action.Render = mRender.ActionRender;
            action.OnWorldToUserMatrix += new MiviTro.Actions.BaseAction.WorldToUserMatrix(action_OnWorldToUserMatrix);
            action.Start();
            action.Owner = this;
            this.Actions.Push(action);
            // Cancel and finish share one handler, FinishAction, so both end paths are handled the
            // same way.
            action.OnCancel += new MiviTro.Actions.BaseAction.ActionCancel(FinishAction);
            action.OnFinish += new MiviTro.Actions.BaseAction.ActionFinish(FinishAction);
            action.OnDrawOsnaps += new MiviTro.Actions.BaseAction.DrawOsnapsEventHandler(action_OnDrawOsnaps);
            action.OnDraw += new MiviTro.Actions.BaseAction.ActionDraw(action_OnDraw);
            action.OnDrawAfter += new MiviTro.Actions.BaseAction.ActionDrawAfter(action_OnDrawAfter);
            action.OnGetFixPosition += new MiviTro.Actions.BaseAction.OnGetFixPositionEventHandler(action_OnGetFixPosition);
            action.OnShow += new MiviTro.Actions.BaseAction.OnShowEventHandler(action_OnShow);
            action.OnHide += new MiviTro.Actions.BaseAction.OnHideEventHandler(action_OnHide);
            action.OnJobLoopEx += new MiviTro.Actions.BaseAction.JobLoopExEventHandler(action_OnJobLoop);
            action.OnMouseMove += new BaseAction.ActionMouseEventHandler(action_OnMouseMove);
            action.OnMouseEnter += new BaseAction.ActionMouseEventHandler(action_OnMouseEnter);
            action.OnMouseLeave += new BaseAction.ActionMouseEventHandler(action_OnMouseLeave);
            action.OnTimerIdle += new BaseAction.ActionMouseEventHandler(action_OnTimerIdle);
            action.OnMouseDown += new BaseAction.ActionMouseEventHandler(action_OnMouseDown);
            action.OnMouseUp += new BaseAction.ActionMouseEventHandler(action_OnMouseUp);
            action.OnMouseDoubleClick += new BaseAction.ActionMouseEventHandler(action_OnMouseDoubleClick);

            // Activated is raised on the action only when this layout is active, registered with
            // its document and OverAllActiveActions is not null.
            if (this.IsActive && IsDocumentRegister && OverAllActiveActions != null)
                action.Activated();

            // ActionAdded is raised before the permission checks, so listeners also see actions
            // that are cancelled right after.
            if (Document != null)
                Document.RaiseActionAdded(action);
            // The check runs after the action is pushed and wired, so a refused action is ended
            // through its own CancelAction rather than by skipping the push.
            if (Document != null && !Document.FileProperties.IsActionAllowed(action))
            {
                Document.RaiseGenericError("Action", "File does not have permission to Edit");
                action.CancelAction(action);
                return;
            }
            // While perspective is on, any action whose ValueTypeProp lacks SUPPORT_PERSPECTIVEMOD
            // is cancelled and reported as an error.
            if (Render.PerspectiveMod == MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON)
            {
                if ((action.ValueTypeProp & BaseAction.valueType.SUPPORT_PERSPECTIVEMOD) != BaseAction.valueType.SUPPORT_PERSPECTIVEMOD)
                {
                    action.CancelAction(action);
                    Document.RaiseGenericError("'ActionAdd:'", "Perspective mode does not support this action");
                    return;
                }
            }
            // The start event name is "BaseAction_" followed by the runtime type name, for example
            // "BaseAction_ActionManager"; a true result from the handler cancels the action.
            if (Document.RaiseActionStart("BaseAction_" + action.GetType().Name))
            {
                action.CancelAction(action);
                return;
            }
        }

        /// <summary>
        /// These flags are this layout's own preview setting; IsSelectionPreview decides whether
        /// they or the render's global flags apply.
        /// </summary>
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("SelectionPreview")]
        [GlobalizedDescription("Get/Set the hilight preview method of entities that are over the mouse position.")]
        public MiviTro.Render.vdRenderGlobalProperties.SelectionPreviewFlags SelectionPreview
        {
            get
            {
                return mSelectionPreview;
            }
            set
            {
                mSelectionPreview = value;
            }
        }
        /// <summary>
        /// Resolves the effective preview flags for an action. If its owner is a rendering view
        /// whose flags include DEFAULT, the render's global flags are used; otherwise the owner's
        /// own flags are used. An owner that is not a rendering view also falls back to the global
        /// flags.
        /// </summary>
        private static MiviTro.Render.vdRenderGlobalProperties.SelectionPreviewFlags IsSelectionPreview(BaseAction action)
        {
            IvdRenderingView renderingView = action.Owner as IvdRenderingView;
            if (renderingView != null)
            {
                if ((renderingView.SelectionPreview & vdRenderGlobalProperties.SelectionPreviewFlags.DEFAULT) != 0)
                    return action.Render.GlobalProperties.SelectionPreview;
                return renderingView.SelectionPreview;
            }
            return action.Render.GlobalProperties.SelectionPreview;
        }
        public void Refresh()
        {
            RefreshGraphicsControl(null);
        }
        /// <summary>
        /// Clears the hovered entity only for actions that carry OBJECTSELECT. The hovered figure
        /// gets MouseLeave, the action's hover selection is set to null, and the screen is
        /// refreshed only when a figure was actually hovered and refreshScreen is true.
        /// </summary>
        private void ClearSelectedEntity(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args, bool refreshScreen)
        {
            if (args.Sender == null)
                return;
            if ((args.Sender.ValueTypeProp & BaseAction.valueType.OBJECTSELECT) != BaseAction.valueType.OBJECTSELECT)
                return;
            MiviTro.Professional.vdPrimaries.vdFigure selectedEntity = args.MouseOverEntity as MiviTro.Professional.vdPrimaries.vdFigure;
            if (selectedEntity != null)
            {
                selectedEntity.MouseLeave(this, args);
            }
            args.SelectActionMouseOverEntity(null);
            if (selectedEntity != null && refreshScreen)
                RefreshGraphicsControl(null);
        }
        /// <summary>
        /// When the mouse leaves the view, the hovered entity is cleared and the screen is
        /// repainted so no stale highlight remains.
        /// </summary>
        internal virtual void action_OnMouseLeave(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
            ClearSelectedEntity(args, true);
        }
        internal virtual void action_OnMouseEnter(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
        }

        /// <summary>
        /// Checks if it intersects something in the specific point. If the point define an entity gets it .
        /// </summary>
        /// <param name="FindInner">True in case that is looking inside blocks.</param>
        /// <param name="entities">Collection of entities that it uses when it selects.</param>
        /// <param name="pt">A selection point.</param>
        /// <param name="picksize">The size of selection point area.</param>
        /// <param name="BreakOnMessage">Break on message if true</param>
        /// <param name="selectedEntities">If entity was selected then it returns vdRenderSelectObjectArray.</param>
        public MiviTro.Render.vdRender.DrawStatus Select3d(bool FindInner, vdEntities entities, System.Drawing.Point pt, int picksize, bool BreakOnMessage, out RenterSelectObjectArray selectedEntities)
        {
            // The public overload picks with LockLayerMethodEnum.EnableAll and no scan flags or
            // osnap mode.
            return Select3d(FindInner, entities, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAll, pt, picksize, BreakOnMessage, out selectedEntities);
        }
        internal MiviTro.Render.vdRender.DrawStatus Select3d(bool FindInner, vdEntities entities, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum locklayerMethod, System.Drawing.Point pt, int picksize, bool BreakOnMessage, out RenterSelectObjectArray selectedEntities)
        {
            // Builds a square pick rectangle around pt. For example, pt (100,50) with picksize 5
            // gives half = 2 (2.5 truncated) and a rectangle from x 98 to 103 and y 48 to 53, so
            // odd sizes are one pixel off centre.
            int size = picksize;
            int half = (int)(size * 0.5);
            System.Drawing.Rectangle rect = new Rectangle(pt.X - half, pt.Y - half, size, size);
            // The corners are listed clockwise from top-left and passed as a crossing-window
            // polygon with isSinglePoint set to true.
            Point[] points = new Point[]
            {
                new System.Drawing.Point(rect.Left,rect.Top),new System.Drawing.Point(rect.Right,rect.Top),
                   new System.Drawing.Point(rect.Right,rect.Bottom),new System.Drawing.Point(rect.Left,rect.Bottom)
            };
            return Select3d(FindInner, vdglTypes.ScanFlag.NONE,
                        MiviTro.Geometry.OsnapMode.NONE,
                         entities, locklayerMethod,
                         RenderSelect.SelectingMode.CrossingWindowRectangle, true,
                         points, BreakOnMessage, true,
                         out selectedEntities);
        }

        /// <summary>
        /// Same rectangle construction as the overload above, but the caller supplies the scan
        /// flags and osnap mode; action_OnMouseMove uses this form.
        /// </summary>
        internal MiviTro.Render.vdRender.DrawStatus Select3d(bool FindInner, vdglTypes.ScanFlag scanFlag, OsnapMode osnap_mode, vdEntities entities,
            MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum locklayerMethod, System.Drawing.Point pt, int picksize, bool BreakOnMessage, out RenterSelectObjectArray selectedEntities)
        {
            int size = picksize;
            int half = (int)(size * 0.5);
            System.Drawing.Rectangle rect = new Rectangle(pt.X - half, pt.Y - half, size, size);
            Point[] points = new Point[]
            {
                new System.Drawing.Point(rect.Left,rect.Top),new System.Drawing.Point(rect.Right,rect.Top),
                   new System.Drawing.Point(rect.Right,rect.Bottom),new System.Drawing.Point(rect.Left,rect.Bottom)
            };
            return Select3d(FindInner, scanFlag, osnap_mode, entities, locklayerMethod,
                        RenderSelect.SelectingMode.CrossingWindowRectangle, true,
                        points, BreakOnMessage, true,
                        out selectedEntities);
        }

        /// <summary>
        /// Renders entities into the selection render and collects what falls inside pts.
        /// selectedEntities stays null on every early failure and whenever nothing is hit.
        /// </summary>
        internal MiviTro.Render.vdRender.DrawStatus Select3d(bool FindInner, vdglTypes.ScanFlag scanFlag, OsnapMode osnap_mode, vdEntities entities, vdDocument.LockLayerMethodEnum locklayerMethod,
            RenderSelect.SelectingMode selectmode, bool isSinglePoint, object pts, bool BreakOnMessage, bool useSortingOrder, out RenterSelectObjectArray selectedEntities)
        {
            vdRender.DrawStatus result = vdRender.DrawStatus.Successed;
            selectedEntities = null;
            if (Document == null) return vdRender.DrawStatus.Failed;
            MultiRender MultiRender = ActiveRender as MultiRender;
            if (MultiRender == null) return vdRender.DrawStatus.Failed;
            // A pick is refused while any render of the MultiRender has started drawing, so
            // picking never overlaps a running draw.
            if (MultiRender.IsAnyStarted()) return vdRender.DrawStatus.Failed;
            RenderSelect render = MultiRender.Select3dRender as RenderSelect;
            if (render == null) return vdRender.DrawStatus.Failed;
            // With an active viewport, picking runs against the model layout's entities and
            // sections instead of this layout's.
            vdLayout layout = ActiveViewPort != null ? Document.Model : this;

            bool IncrementIndex = false;
            int AddIndexLayer = 0;
            // Default entity source: the viewport's filtered draw entities first, then the
            // layout's entities. In the model with a 2D wire render, the light count is added so
            // the scene is still scanned when there are no entities, and the lights are passed to
            // DrawScene.
            if (entities == null)
            {
                if (ActiveViewPort != null)
                    entities = ActiveViewPort.FilterDrawEntities();
                if (entities == null)
                    entities = layout.Entities;
                if (IsModel && this.Render.IsWire2d)
                {
                    IncrementIndex = true;
                    AddIndexLayer = Document.Lights.Count;
                }
            }

            // With zero entities and no added lights, nothing is rendered; the result stays
            // Successed and selectedEntities stays null.
            if (entities.Count + AddIndexLayer > 0)
            {
                // This push is matched by PopFreezeActions after Finish, and every path inside the
                // block reaches that pop.
                Document.PushFreezeActionsTrue();
                render.Init();
                MiviTro.Render.PickEntityMode pickEntityMode = Document.GetEntitySelectMode(ActiveRender);
                render.SetSelectionProperties(FindInner, selectmode,
                    pickEntityMode, pts, scanFlag, isSinglePoint);
                render.UseSortingOrder = useSortingOrder;
                render.ObjectSnapMode = osnap_mode;
                // The render's current break method is saved here and restored after Finish, so
                // the caller's BreakOnMessage choice applies only to this pick.
                MiviTro.WinMessages.MessageManager.BreakMessageMethod BreakMessage = render.BreakOnMessage;

                // All lets pending window messages interrupt the pick, which produces a Break
                // status; None makes the pick run to the end.
                if (BreakOnMessage)
                    render.BreakOnMessage = MiviTro.WinMessages.MessageManager.BreakMessageMethod.All;
                else
                    render.BreakOnMessage = MiviTro.WinMessages.MessageManager.BreakMessageMethod.None;

                PrepareRenderStartDraw();
                render.StartDraw(true);
                // If StartDraw does not start the render, scene drawing is skipped, but Finish,
                // the break restore and the freeze pop still run.
                if (render.Started)
                {
                    Document.PushLayoutFrozenLayers(ActiveViewPort);
                    vdSectionClips clip = null;
                    if (ActiveViewPort != null)
                        clip = ActiveViewPort.AppliedSections();
                    else
                        clip = layout.AppliedSections();
                    vdLights lights = null;
                    if (IncrementIndex)
                    {
                        lights = Document.Lights;
                    }
                    // A true return from RaiseOnDraw skips scene drawing entirely; the result then
                    // stays Successed.
                    if (!Document.RaiseOnDraw(render))
                    {

                        vdDocument.LockLayerMethodEnum lockmethod = Document.mLockLayerMethodCheck;
                        // For the duration of the draw, a lock-layer flag counts only if both the
                        // document and the caller enable it; the previous value is restored
                        // afterwards.
                        Document.mLockLayerMethodCheck = Document.LockLayerMethod & locklayerMethod;
                        // The osnap select method is installed only for OSNAPS scans and is reset
                        // to null after the draw in every case.
                        if ((scanFlag & vdglTypes.ScanFlag.OSNAPS) != 0)
                            Document.SetOsnapSelectMethod(render);
                        try
                        {
                            // An exception from DrawScene is swallowed, and result then keeps the
                            // Successed value it had before the call.
                            result = vdEntities.DrawScene(Document, clip, lights, entities, render, false);
                        }
                        catch
                        {
                        }
                        Document.SetOsnapSelectMethod(null);
                        // After a Break, notes and OnDrawAfter are skipped and the result stays
                        // Break; otherwise the final result is the render's StatusDraw.
                        if (result != vdRender.DrawStatus.Break)
                        {
                            Document.Notes.Draw(render);
                            Document.RaiseOnDrawAfter(render);
                            result = render.StatusDraw;
                        }
                        Document.mLockLayerMethodCheck = lockmethod;
                    }
                    Document.PopLayoutFrozenLayers();
                    render.EndDraw();
                }
                render.Finish();
                render.BreakOnMessage = BreakMessage;
                // Callers test selectedEntities for null rather than for an empty array, because
                // an empty result is never assigned.
                if (render.SelectedObjects.Count > 0)
                {
                    selectedEntities = render.SelectedObjects;
                }
                Document.PopFreezeActions();

                // Temporary viewport properties used during the pick are released at the end of
                // every non-empty pick.
                if (ActiveViewPort != null)
                    ActiveViewPort.ReleaseTmpProperties();
            }
            return result;
        }
        /// <summary>
        /// Timer callback used while a highlight is drawn; it refreshes the action's wrapper render
        /// and is subscribed only around InternalDrawSelectedHilight.
        /// </summary>
        private void ActionSelectionPreview_OnTimerPassed(Object sedner)
        {
            ((ActionWrapperRender)sedner).Refresh();
        }
        /// <summary>
        /// Tooltips apply only to ActionManager actions, and only when the document enables
        /// tooltips or URLs.
        /// </summary>
        private bool ActionSupportToolTip(BaseAction action)
        {
            return action is MiviTro.Professional.Actions.ActionManager && (Document.EnableToolTips || Document.EnableUrls);
        }
        private bool ActionContainsToolTip(BaseAction action)
        {
            MiviTro.Professional.Actions.ActionManager actM = action as MiviTro.Professional.Actions.ActionManager;
            if (actM == null) return false;
            return actM.ContainsToolTip();
        }
        /// <summary>
        /// Idle tick handler that repeats the hover test only when it is needed. It does nothing
        /// unless the action has started, has a render with a control, and the mouse is inside that
        /// render.
        /// </summary>
        internal void action_OnTimerIdle(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
            if (args.Sender == null)
                return;
            if (!args.Sender.IsStarted)
                return;
            if (args.Sender.Render == null)
                return;
            if (args.Sender.Render.control == null)
                return;
            System.Drawing.Point mac = ((ActionWrapperRender)args.Sender.Render).MousePosition();
            if (!((ActionWrapperRender)args.Sender.Render).Contains(mac))
                return;
            bool BsupportOsnaps = ActionSupportOsnaps(args.Sender);
            bool BsupportToolTip = ActionSupportToolTip(args.Sender);
            bool SelectionPreview = ((args.Sender.ValueTypeProp & BaseAction.valueType.OBJECTSELECT) == BaseAction.valueType.OBJECTSELECT) &&
            (IsSelectionPreview(args.Sender) & vdRenderGlobalProperties.SelectionPreviewFlags.ON) != 0;
            // When a hover feature is on and the last pick succeeded, the result is still valid
            // and nothing is redone. A previous Break or Failed status makes the tick rerun the
            // mouse-move logic.
            if ((SelectionPreview || BsupportToolTip || BsupportOsnaps) && args.EntityDrawStatus == vdRender.DrawStatus.Successed)
                return;
            action_OnMouseMove(args);
            // The action is redrawn only when the preview found an entity, or when osnaps or
            // tooltips are active and their markers need refreshing.
            if ((SelectionPreview && args.MouseOverEntity != null) || BsupportOsnaps || BsupportToolTip)
            {
                args.Sender.Draw();
            }
        }
        /// <summary>
        /// Double-click, down and up events are forwarded to the hovered figure, if any; a hovered
        /// object that is not a vdFigure is ignored.
        /// </summary>
        internal void action_OnMouseDoubleClick(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
            if (args.Sender == null)
                return;
            MiviTro.Professional.vdPrimaries.vdFigure ent = args.MouseOverEntity as MiviTro.Professional.vdPrimaries.vdFigure;
            if (ent != null)
            {
                ent.MouseDoubleClick(this, args);
            }
        }
        internal void action_OnMouseDown(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
            if (args.Sender == null)
                return;
            MiviTro.Professional.vdPrimaries.vdFigure ent = args.MouseOverEntity as MiviTro.Professional.vdPrimaries.vdFigure;
            if (ent != null)
            {
                ent.MouseDown(this, args);
            }
        }
        internal void action_OnMouseUp(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
            if (args.Sender == null)
                return;
            MiviTro.Professional.vdPrimaries.vdFigure ent = args.MouseOverEntity as MiviTro.Professional.vdPrimaries.vdFigure;
            if (ent != null)
            {
                ent.MouseUp(this, args);
            }
        }

        /// <summary>
        /// Runs the hover pick for selection preview, osnaps and tooltips, then updates the hovered
        /// figure and its events, osnap markers and the tooltip URL.
        /// </summary>
        internal void action_OnMouseMove(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
        {
            if (args.Sender == null)
                return;
            bool BsupportOsnaps = ActionSupportOsnaps(args.Sender);
            bool BsupportToolTip = ActionSupportToolTip(args.Sender);
            vdRenderGlobalProperties.SelectionPreviewFlags selPrev = IsSelectionPreview(args.Sender);
            bool SelectionPreview = ((args.Sender.ValueTypeProp & BaseAction.valueType.OBJECTSELECT) == BaseAction.valueType.OBJECTSELECT) &&
                (selPrev & vdRenderGlobalProperties.SelectionPreviewFlags.ON) != 0;
            // The pick runs only for the focused action and only while the layout does not need a
            // redraw; osnap and tooltip updates below run in either case.
            if (args.Sender.IsFocused && !NeedRedraw)
            {
                // Osnaps alone trigger a pick only when the document's osnap mode is not exactly
                // NEA_3D.
                if (((SelectionPreview || (BsupportOsnaps && (Document.osnapMode != OsnapMode.NEA_3D))) || BsupportToolTip)
                    )
                {
                    vdFigure figure = null;
                    RenterSelectObjectArray selectedEntities = null;
                    // Scan flags: OSNAPS when osnaps are supported; TOOLTIP replaces them only
                    // when tooltips are the only feature; preview alone leaves NONE.
                    vdglTypes.ScanFlag scanFlag = vdglTypes.ScanFlag.NONE;
                    if (BsupportOsnaps)
                        scanFlag |= vdglTypes.ScanFlag.OSNAPS;
                    if (BsupportToolTip && !SelectionPreview && !BsupportOsnaps)
                        scanFlag = vdglTypes.ScanFlag.TOOLTIP;
                    // Starts from Basic and clears (XOR runs only when the bit is set) the bits of
                    // unused features. For example, with preview only, EnableShowObjectToolTip and
                    // EnableGetObjectSnap are cleared and both selection bits are kept.
                    MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum locklayerMethod
                        = MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.Basic;
                    if (!BsupportToolTip && (locklayerMethod & MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip) != 0)
                        locklayerMethod ^= MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip;
                    if (!BsupportOsnaps && (locklayerMethod & MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap) != 0)
                        locklayerMethod ^= MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap;
                    if (!SelectionPreview && (locklayerMethod & MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAddToSelections) != 0)
                        locklayerMethod ^= MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAddToSelections;
                    if (!SelectionPreview && (locklayerMethod & MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint) != 0)
                        locklayerMethod ^= MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint;
                    // Always looks inside blocks, may be broken by window messages, and uses the
                    // render's scaled pick size around the mouse point.
                    MiviTro.Render.vdRender.DrawStatus _ret = Select3d(true, scanFlag, Document.osnapMode, null,
                        locklayerMethod,
                        new System.Drawing.Point(args.MouseArgs.X, args.MouseArgs.Y), args.Sender.Render.GlobalProperties.PickSizeScaled,
                        true, out selectedEntities);
                    // With HIGHLIGHT_ONLY_WHEN_FINISHED, results from an interrupted pick are
                    // discarded, so nothing becomes hovered until a full pick completes.
                    if ((selPrev & vdRenderGlobalProperties.SelectionPreviewFlags.HIGHLIGHT_ONLY_WHEN_FINISHED) != 0)
                    {
                        if (_ret == vdRender.DrawStatus.Break)
                            selectedEntities = null;
                    }
                    selectedEntities = getFilterSelect(selectedEntities, locklayerMethod, VdConstFilterFig.FILTERFIG_MOUSE_OVER);
                    if (selectedEntities != null)
                    {
                        // Only the first filtered hit counts; its Outer object, cast to vdFigure,
                        // becomes the hover candidate.
                        figure = selectedEntities[0].Outer() as vdFigure;
                    }
                        
                    // When the hovered figure changes, the old one gets MouseLeave. The new one's
                    // selection is set before MouseEnter so its handler can read it, and a false
                    // return from MouseEnter rejects the figure, leaving nothing hovered.
                    if (figure != args.MouseOverEntity)
                    {
                        MiviTro.Professional.vdPrimaries.vdFigure ent = args.MouseOverEntity as MiviTro.Professional.vdPrimaries.vdFigure;
                        if (ent != null)
                        {
                            ent.MouseLeave(this, args);
                        }
                        if (figure != null)
                        {
                            args.SelectActionMouseOverEntity(selectedEntities);
                            if (!figure.MouseEnter(this, args))
                            {
                                figure = null;
                                selectedEntities = null;
                            }
                        }
                    }
                    // Assigned again unconditionally so the args always hold the final outcome,
                    // including the unchanged and rejected cases.
                    args.SelectActionMouseOverEntity(selectedEntities);
                    if (figure != null)
                    {
                        figure.MouseMove(this, args);
                    }
                    // EntityDrawStatus feeds the idle retry test. For example, a Break pick with
                    // no figure is stored as Failed, while a Break pick that still found a figure
                    // stays Break.
                    args.EntityDrawStatus = _ret;
                    if ((figure == null) && (_ret != vdRender.DrawStatus.Successed))
                        args.EntityDrawStatus = vdRender.DrawStatus.Failed;
                }
            }
            // Osnap markers are drawn only on moves with no button held, when the mouse logic is the
            // default one, or always on a touch screen.
            if (BsupportOsnaps)
                if (((BaseAction.MouseLogic == MouseLogicActionEnum.Default) && (args.MouseArgs.Button == MouseButtons.None)) || BaseAction.IsTouchScreen)
                {
                    // IsIdle is passed through so the marker drawing knows whether this move came
                    // from an idle tick.
                    TestDrawOsnaps(args.Sender, args.IsIdle);
                }
            if (BsupportToolTip)
            {
                if (args.Sender is MiviTro.Professional.Actions.ActionManager)
                    ((MiviTro.Professional.Actions.ActionManager)args.Sender).UpdateToolTipUrl(args);
            }
        }
        /// <summary>
        /// Draws the preview highlight of the hovered figure for OBJECTSELECT actions whose
        /// effective preview flags include ON. While it draws, message break counting and the
        /// refresh timer are active; ON_HIDE_SOLID_REGIONS temporarily hides solid regions and the
        /// old value is restored afterwards.
        /// </summary>
        private void HighLightMouseOverEntity(BaseAction theAction)
        {
            if ((theAction.ValueTypeProp & BaseAction.valueType.OBJECTSELECT) == BaseAction.valueType.OBJECTSELECT)
            {
                vdRenderGlobalProperties.SelectionPreviewFlags selRender = IsSelectionPreview(theAction);
                if ((selRender & vdRenderGlobalProperties.SelectionPreviewFlags.ON) != 0)
                {
                    MiviTro.Professional.vdPrimaries.vdFigure ent = theAction.MouseArgs.MouseOverEntity as MiviTro.Professional.vdPrimaries.vdFigure;
                    if (ent != null)
                    {
                        theAction.Render.BeginBreakCount(MiviTro.WinMessages.MessageManager.BreakMessageMethod.All);
                        theAction.Render.InitTimer(true);
                        theAction.Render.OnTimerPassed += new MiviTro.Render.vdRender.TimerPassed(ActionSelectionPreview_OnTimerPassed);
                        bool hideSolidRegions = (selRender & vdRenderGlobalProperties.SelectionPreviewFlags.ON_HIDE_SOLID_REGIONS) == vdRenderGlobalProperties.SelectionPreviewFlags.ON_HIDE_SOLID_REGIONS;
                        bool oldHideSolidRegionValue = theAction.Render.HideSolidRegions;
                        if (hideSolidRegions)
                            theAction.Render.HideSolidRegions = true;
                        ent.InternalDrawSelectedHilight(this, selRender, theAction.MouseArgs);
                        theAction.Render.HideSolidRegions = oldHideSolidRegionValue;
                        // Removing with a new delegate works because delegates compare by target
                        // and method; the timer and break counting are then turned off in reverse
                        // order.
                        theAction.Render.OnTimerPassed -= new MiviTro.Render.vdRender.TimerPassed(ActionSelectionPreview_OnTimerPassed);
                        theAction.Render.InitTimer(false);
                        theAction.Render.EndBreakCount();
                        // An interrupted highlight marks the hover status as Break, so the next
                        // idle tick redoes the hover work.
                        if (theAction.Render.StatusDraw == MiviTro.Render.vdRender.DrawStatus.Break)
                        {
                            theAction.MouseArgs.EntityDrawStatus = MiviTro.Render.vdRender.DrawStatus.Break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// In hide mode nothing is drawn. Otherwise the order is: hover highlight, polar-track
        /// line, document tooltip, then the ActionManager's own tooltip on top.
        /// </summary>
        internal void action_OnDrawAfter(MiviTro.Actions.BaseAction theAction, bool isHideMode)
        {
            if (isHideMode)
                return;
            HighLightMouseOverEntity(theAction);
            // Polar tracking draws an infinite dashed line through the ortho point, pointing from
            // the reference point toward it, in the rubber-band colour; the pen and colour mix are
            // restored afterwards.
            if (theAction.IsPolarTrackOn)
                if ((theAction.ReferencePoint != null) && mPolarTrackInfinityLineDraw)
                {
                    gPoint orthoPoint = theAction.OrthoPoint;
                    vdGdiPenStyle vdGdiPenStyle = new vdGdiPenStyle(theAction.Render.GetVisibleColor(theAction.Render.GlobalProperties.RubberBandColor), LineType.DPI_Hidden, 1d);
                    theAction.Render.PushPenstyle(vdGdiPenStyle);
                    MiviTro.Render.vdglTypes.COLOR_MIX oldColorMix = theAction.Render.SetColorMixMode(MiviTro.Render.vdglTypes.COLOR_MIX.Visible);
                    theAction.Render.DrawInfinityLine(this, orthoPoint, new Vector(theAction.ReferencePoint, orthoPoint), true);
                    theAction.Render.SetColorMixMode(oldColorMix);
                    theAction.Render.PopPenstyle();
                }

            Document.ToolTipDispProps.Draw(theAction.Render, theAction.GdiMousePos, Document.ToolTipText);

            if (theAction is MiviTro.Professional.Actions.ActionManager)
                ((MiviTro.Professional.Actions.ActionManager)theAction).DrawToolTip(theAction.Render);
        }
        /// <summary>
        /// In hide mode cancel is left untouched; otherwise the document's action-draw handler
        /// decides whether the action's drawing is cancelled.
        /// </summary>
        internal void action_OnDraw(MiviTro.Actions.BaseAction theAction, bool isHideMode, ref bool cancel)
        {
            if (isHideMode) return;
            cancel = Document.RaiseOnActionDraw(theAction, isHideMode);
        }
        internal void action_OnGetFixPosition(MiviTro.Actions.BaseAction theAction, ref System.Drawing.Point gdiMouseLocation, ref MiviTro.Geometry.gPoint mouseLocation, ref MiviTro.Geometry.gPoint orthoPoint)
        {
            // Mouse position fixing is delegated to GetFixMousePos, which may adjust all three
            // positions in place.
            GetFixMousePos(theAction, ref gdiMouseLocation, ref mouseLocation, ref orthoPoint, true);
        }
        private void action_OnJobLoop(MiviTro.Actions.BaseAction theAction, MiviTro.WinMessages.MessageManager.MSG msg, ref bool cancel)
        {
            // A document handler returning true cancels the action's current job-loop step for
            // this message.
            cancel = Document.RaiseOnActionJobLoop(theAction, msg);
        }
        internal void action_OnHide(MiviTro.Actions.BaseAction theAction)
        {
            // Hiding clears the hover state with a repaint, but not while the document is
            // painting, so no refresh is requested from inside a paint pass.
            if (!Document.mIsOnPaint)
                ClearSelectedEntity(theAction.MouseArgs, true);
        }
        internal void action_OnShow(MiviTro.Actions.BaseAction theAction)
        {
        }
        private void action_OnDrawOsnaps(MiviTro.Actions.BaseAction theAction, OsnapMode mode, vdRender render, ref bool cancel)
        {
            // Osnap drawing is cancelled whenever the document's handler returns true.
            cancel = Document.RaiseOnActionDrawOsnap(mode, render);
        }
        private void action_OnWorldToUserMatrix(MiviTro.Actions.BaseAction theAction, ref MiviTro.Geometry.Matrix world2user)
        {
            // Copies the layout's world-to-user matrix into the action's existing matrix object
            // instead of replacing the reference.
            world2user.CopyFrom(World2UserMatrix);
        }

        /// <summary>
        /// Pops actions down to one (the bottom action kept) or to none. For example, with three
        /// actions and KeepBaseAction true, ActionRemoveLast runs twice. Viewport figures in the
        /// layout's entities then clear their own stacks with the same flag.
        /// </summary>
        internal virtual void ActionRemoveAll(bool KeepBaseAction, bool ClearGrips)
        {
            if (ClearGrips)
                ClearActionManagerGrips();
            int index = KeepBaseAction ? 1 : 0;
            while (Actions.Count > index)
                ActionRemoveLast(true);
            foreach (MiviTro.Professional.vdPrimaries.vdFigure fig in Entities)
            {
                if (fig is vdViewport)
                    ((vdViewport)fig).ActionRemoveAll(KeepBaseAction);
            }
        }

        /// <summary>
        /// Grip changes and grip additions both raise the document's grip-selection event; the
        /// sender is cast with as, so a non-vdSelection sender arrives as null.
        /// </summary>
        internal void gripset_OnUserChanged(object sender)
        {
            Document.RaiseOnGripSelectionModified(this, sender as vdSelection);
        }

        internal void gripset_OnAfterAddItem(object sender, object item)
        {
            Document.RaiseOnGripSelectionModified(this, sender as vdSelection);
        }

    }

}

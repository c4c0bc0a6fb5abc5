/*
 * Provides two interactive pick actions on a single polyface: one collects edges and the other
 * collects faces, both driven by mouse clicks in a layout. Each click runs a 3D selection limited
 * to that polyface, filters the hits, and then merges them into a running selection. Without the
 * select key held, and unless PickAdd is on, a click replaces the selection; with the key held, it
 * toggles the hits in or out. The selection is drawn highlighted as a screen overlay between
 * freeze/highlight/frozen-layer pushes and their matching pops. A right click finishes the action,
 * Escape cancels it, and Value hands back the collected integers.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Actions;
using System.Drawing;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using ScanFlag = MiviTro.Render.vdglTypes.ScanFlag;
using RenterSelectObjectArray = MiviTro.Render.RenderSelect.RenterSelectObjectArray;

namespace MiviTro.Professional.ActionUtility
{
    /// <summary>
    /// Pairs a picked edge's geometry with the FaceList position it was derived from, so the edge
    /// can be drawn and also reported.
    /// </summary>
    class LineSegmentColorFaceIndex
    {
        public LineSegmentColorFaceIndex() { }
        public LineSegmentColorFaceIndex(linesegment line, int faceindex)
        {
            mLine = line;
            mFaceIndex = faceindex;
        }
        linesegment mLine;
        /// <summary>
        /// Holds the FaceList position of the edge's start entry, as computed in SelectEdges,
        /// rather than a face number.
        /// </summary>
        int mFaceIndex;

        public linesegment Line
        {
            get { return mLine; }
            set { mLine = value; }
        }

        public int FaceIndex
        {
            get { return mFaceIndex; }
            set { mFaceIndex = value; }
        }
    }

    /// <summary>
    /// Edge-picking action whose initial selection comes from the point passed to the constructor.
    /// </summary>
    class ActionPolyfaceEdgeSelect: BaseAction
    {
        private vdPolyface mPolyface;
        private vdLayout mLayout;
        /// <summary>
        /// Each entry is unique by FaceIndex, because every insertion checks contains() first.
        /// </summary>
        private vdArray<LineSegmentColorFaceIndex> mDefaultSelection;

        public ActionPolyfaceEdgeSelect(vdLayout layout, vdPolyface pface, Point firstedge)
        {
            ValueTypeProp |= valueType.OBJECTSELECT;
            mPolyface = pface;
            mLayout = layout;
            mDefaultSelection = new vdArray<LineSegmentColorFaceIndex>();
            // Seeds the selection with whatever edges lie under the first pick point, which can be
            // none.
            mDefaultSelection = SelectEdges(firstedge);
        }

        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }

        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            return false;
        }

        /// <summary>
        /// Returns a new array of the stored FaceList positions in selection order, so callers get
        /// a copy rather than the live list.
        /// </summary>
        public override object Value
        {
            get 
            {
                Int32Array ret = new Int32Array();
                foreach (LineSegmentColorFaceIndex l in mDefaultSelection)
                {
                    ret.Add(l.FaceIndex);
                }
                return ret;
            }
        }

        public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            base.KeyDown(e);
            // KeyValue 27 is Escape.
            if (e.KeyValue == 27)
                CancelAction(this);
        }

        public override bool ShowOnPaint
        {
            get
            {
                return false;
            }
        }
        
        /// <summary>
        /// Screen painting is requested only while at least one edge is selected.
        /// </summary>
        public override bool ContainsScreenPaints
        {
            get
            {
                return ((mDefaultSelection != null) && (mDefaultSelection.Count > 0));
            }
        }

        /// <summary>
        /// ScreenPaint triggered after a screenRefresh.
        /// </summary>
        /// <param name="render">vdRender. Context.</param>
        public override void ScreenPaint(ActionWrapperRender render)
        {
            if (!IsStarted) return;
            base.ScreenPaint(render);
            DrawSelection(render);
        }

        /// <summary>
        /// Linear search that returns the list position of the first entry with the given
        /// FaceIndex, or -1 when there is none.
        /// </summary>
        private int contains(vdArray<LineSegmentColorFaceIndex> ret, int FaceIndex)
        {
            int i = 0;
            foreach (LineSegmentColorFaceIndex l in ret)
            {
                if (FaceIndex == l.FaceIndex)
                    return i;
                i++;
            }
            return -1;
        }

        private vdArray<LineSegmentColorFaceIndex> SelectEdges(Point pt)
        {
            vdArray<LineSegmentColorFaceIndex> ret = new vdArray<LineSegmentColorFaceIndex>();
            RenterSelectObjectArray selectObjectArray = null;
            vdEntities ents = new vdEntities();
            ents.AddItem(mPolyface);

            // Limits the pick to mPolyface only and asks for all edges at the pick point, within
            // the scaled pick size.
            mLayout.Select3d(true, ScanFlag.ALLEDGES | ScanFlag.OSNAPS, OsnapMode.NONE, ents, 
                vdDocument.LockLayerMethodEnum.EnableModifyEntity, pt, mLayout.Render.GlobalProperties.PickSizeScaled, false, out selectObjectArray);

            selectObjectArray = mLayout.getFilterSelect(selectObjectArray, vdDocument.LockLayerMethodEnum.EnableModifyEntity, VdConstFilterFig.FILTERFIG_POLYFACE_EDGE_SELECT);

            if (selectObjectArray == null)
                return ret;

            if (selectObjectArray.Count == 0)
                return ret;

            // Only the first hit's owner is checked, and a hit on another object yields an empty
            // result.
            if (selectObjectArray[0].Outer() as vdPolyface != mPolyface)
                return ret;

            int intid;
            for (int i = 0; i < selectObjectArray.Count; i++)
                for (int k = 0; k < selectObjectArray[i].segments.Count; k++)
                {
                    // Each hit segment carries an edge counter with four edges per face, and -1
                    // marks a segment with no edge.
                    intid = selectObjectArray[i].segments[k].segmentIndex;
                    if (intid == -1) continue;
                    int n = intid % 4;
                    // Maps edge counter to FaceList position, where each face takes five entries
                    // and its edges use the first four. For example, intid 6 gives n = 2 and m =
                    // 5*1+2 = 7, so the edge runs from FaceList[7] to FaceList[8].
                    int m = 5 * (intid / 4) + n;
                    // Skips positions at or past the last entry, so the FaceList[m + 1] read below
                    // stays in range.
                    if (m >= mPolyface.FaceList.Count - 1)
                        continue;
                    // Several hits can resolve to the same edge, and only the first is kept.
                    if (contains(ret, m) != -1)
                        continue;
                    // FaceList entries are 1-based vertex references that may be negative, so the
                    // sign is stripped before indexing VertexList.
                    gPoint p1 = mPolyface.VertexList[Math.Abs(mPolyface.FaceList[m]) - 1];
                    gPoint p2;
                    // The fourth edge (n = 3) closes the face back to its first entry. For
                    // example, m = 8 pairs FaceList[8] with FaceList[5].
                    if (n < 3)
                        p2 = mPolyface.VertexList[Math.Abs(mPolyface.FaceList[m + 1]) - 1];
                    else
                        p2 = mPolyface.VertexList[Math.Abs(mPolyface.FaceList[m - 3]) - 1];

                    ret.AddItem(new LineSegmentColorFaceIndex(new linesegment(p1, p2), m));
                }
            return ret;
        }  

        /// <summary>
        /// The left button merges picked edges into the selection, and the right button finishes
        /// the action.
        /// </summary>
        public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
        {
            if (!IsStarted) return;
            if (!m_Visible) Show();
            if (!m_Visible) return;

            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                FinishAction(this);
                return;
            }
            if (e.Button != System.Windows.Forms.MouseButtons.Left) return;

            // True when every bit of the configured select key is among the pressed keys, which
            // switches the click into toggle mode.
            bool steek = (((int)BaseAction.PressedKeyCode & (int)Render.GlobalProperties.SelectActionKey) == (int)Render.GlobalProperties.SelectActionKey);
            vdArray<LineSegmentColorFaceIndex> ret = SelectEdges(this.GdiMouseLocation);
            // Plain clicks replace the selection unless PickAdd is set. The clear happens after
            // picking, so an empty pick still empties the selection.
            if ((!steek) && (!Render.GlobalProperties.PickAdd)) 
                mDefaultSelection.RemoveAll();
            
            bool conts = false;
            int pos = -1;
            foreach(LineSegmentColorFaceIndex l in ret)
            {
                pos = contains(mDefaultSelection, l.FaceIndex);
                conts = (pos != -1);
                // In toggle mode a hit already present is removed, otherwise it is added. Without
                // toggle only new hits are added.
                if (steek)
                {
                    if (conts)
                        mDefaultSelection.RemoveAt(pos);
                    else
                    {
                        mDefaultSelection.AddItem(l);
                    }
                }
                else if (!conts)
                {
                    mDefaultSelection.AddItem(l);
                }
            }
            // Removals and replacements need a full redraw to erase old highlights. A pure add can
            // simply draw the overlay on top.
            if (steek || (!Render.GlobalProperties.PickAdd))
            {
                mLayout.RefreshGraphicsControl(null);
            }
            else
                DrawSelection(this.Render);
        }

        /// <summary>
        /// Draws each selected edge as a line between PrepareBeforeDraw and AfterDraw on the
        /// polyface, and stops early if the render signals Break.
        /// </summary>
        protected void DrawItems(vdRender render)
        {
            if ((mDefaultSelection != null) && (mLayout != null))
                if ((mLayout.Document != null) && (mDefaultSelection.Count > 0))
                {
                    mPolyface.PrepareBeforeDraw(render);
                    foreach (LineSegmentColorFaceIndex l in mDefaultSelection)
                    {
                        render.DrawLine(this, l.Line.StartPoint, l.Line.EndPoint);
                        if (render.StatusDraw == vdRender.DrawStatus.Break)
                            break;
                    }
                    mPolyface.AfterDraw(render);
                }
        }
 
        public override bool DeActivated()
        {
            if (!base.DeActivated())
                return false;
            // Repaints the control so the overlay left by this action is cleared.
            mLayout.RefreshGraphicsControl(Render.control);
            return true;
        }

        public override void Start()
        {
            base.Start();
            // Shows the selection seeded in the constructor as soon as the action begins.
            DrawSelection(this.Render);
        }

        protected override void End()
        {
            base.End();
            // Repaints after ending so the highlighted edges disappear.
            mLayout.RefreshGraphicsControl(this.Render.control);            
        }

        /// <summary>
        /// Shared by ScreenPaint and MouseDown. It can run inside an existing draw or open its own.
        /// </summary>
        protected void DrawSelection(ActionWrapperRender render)
        {
            // Remembers whether drawing was already active, so only a draw opened here is closed
            // here.
            bool render_started = render.Started;
            // Switches the render to screen mode and keeps the previous mode, which is restored at
            // the end.
            bool viewoverlayfrozenmode = render.SetScreenMode(true);

            if (!render_started)
            {
                render.StartDraw(true);
            }

            if (render.Started)
            {
                // Each of these three pushes is matched by a pop below in reverse order. Leaving
                // one unpopped would leave document or render state changed after the overlay is
                // drawn.
                mLayout.Document.PushFreezeActionsTrue();
                render.PushHighLightFilter(vdRender.HighLightFilter.On);
                mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);

                DrawItems(render);

                mLayout.Document.PopLayoutFrozenLayers();
                render.PopHighLightFilter();
                mLayout.Document.PopFreezeActions();

                if (!render_started)
                {
                    render.EndDraw();
                }
            }
            render.SetScreenMode(viewoverlayfrozenmode);
        }
    }

    /// <summary>
    /// Face-picking action. In select-one mode it highlights the face under the cursor and finishes
    /// after the first accepted pick.
    /// </summary>
    class ActionPolyfaceFaceSelect : BaseAction
    {
        private vdPolyface mPolyface;
        private vdLayout mLayout;
        /// <summary>
        /// Holds face ids as returned by SelectFaces. Each id appears at most once, since
        /// insertions check ContainsPos first.
        /// </summary>
        private Int32Array mDefaultSelection;
        /// <summary>
        /// Enables hover tracking in OnPositionChanged and ends the action after the first
        /// successful pick.
        /// </summary>
        private bool mSelectOne;
        /// <summary>
        /// The face under the cursor in select-one mode, or -1 when there is none, and PureDraw
        /// skips drawing on -1.
        /// </summary>
        private int mActiveFace = -1;


        public ActionPolyfaceFaceSelect(vdLayout layout, vdPolyface pface)
        {
            mPolyface = pface;
            mLayout = layout;
            mDefaultSelection = new Int32Array();
        }

        internal ActionPolyfaceFaceSelect(vdLayout layout, vdPolyface pface, bool selectone)
            : this(layout, pface)
        {
            mSelectOne = selectone;
        }

        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }

        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            return false;
        }

        /// <summary>
        /// Copies the stored face ids into a new array.
        /// </summary>
        public override object Value
        {
            get
            {
                Int32Array ret = new Int32Array();
                foreach (int i in mDefaultSelection)
                    ret.Add(i);
                return ret;
            }
        }

        public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            base.KeyDown(e);
            if (e.KeyValue == 27)
                CancelAction(this);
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
                return ((mDefaultSelection != null) && (mDefaultSelection.Count > 0));
            }
        }

        /// <summary>
        /// ScreenPaint triggered after a screenRefresh.
        /// </summary>
        /// <param name="render">vdRender. Context.</param>
        public override void ScreenPaint(ActionWrapperRender render)
        {
            if (!IsStarted) return;
            base.ScreenPaint(render);
            DrawSelection(render);
        }


        protected void DrawItems(vdRender render)
        {
            if ((mDefaultSelection != null) && (mLayout != null))
                if ((mLayout.Document != null) && (mDefaultSelection.Count > 0))
                {
                    mPolyface.PrepareBeforeDraw(render);
                    foreach (int face in mDefaultSelection)
                    {
                        // Each face is filled as a simple polygon using its outline points from
                        // the polyface.
                        render.DrawSolidPolygon(this, mPolyface.getSegmentPoints(face, false), vdRender.PolygonType.Simple);
                        if (render.StatusDraw == vdRender.DrawStatus.Break)
                            break;
                    }
                    mPolyface.AfterDraw(render);
                }
        }

        public override bool DeActivated()
        {
            if (!base.DeActivated())
                return false;
            mLayout.RefreshGraphicsControl(Render.control);
            return true;
        }

        /// <summary>
        /// Unlike the edge action, nothing is drawn here, since the face selection always starts
        /// empty.
        /// </summary>
        public override void Start()
        {
            base.Start();
        }

        protected override void End()
        {
            base.End();
            mLayout.RefreshGraphicsControl(this.Render.control);
        }

        protected void DrawSelection(ActionWrapperRender render)
        {
            bool render_started = render.Started;
            bool viewoverlayfrozenmode = render.SetScreenMode(true);

            if (!render_started)
            {
                render.StartDraw(true);
            }

            if (render.Started)
            {
                mLayout.Document.PushFreezeActionsTrue();
                render.PushHighLightFilter(vdRender.HighLightFilter.On);
                mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);

                DrawItems(render);

                mLayout.Document.PopLayoutFrozenLayers();
                render.PopHighLightFilter();
                mLayout.Document.PopFreezeActions();

                if (!render_started)
                {
                    render.EndDraw();
                }
            }
            render.SetScreenMode(viewoverlayfrozenmode);
        }


        /// <summary>
        /// Returns the UserId of the first hit when that hit belongs to mPolyface, and -1 when
        /// nothing usable was picked.
        /// </summary>
        private int SelectFaces(Point pt)
        {
            RenterSelectObjectArray selectObjectArray = null;
            vdEntities ents = new vdEntities();
            ents.AddItem(mPolyface);
            // No edge or snap scanning is requested here, unlike SelectEdges.
            mLayout.Select3d(true, ScanFlag.NONE, OsnapMode.NONE, ents,
                vdDocument.LockLayerMethodEnum.EnableModifyEntity, pt, mLayout.Render.GlobalProperties.PickSizeScaled, false, out selectObjectArray);

            selectObjectArray = mLayout.getFilterSelect(selectObjectArray, vdDocument.LockLayerMethodEnum.EnableModifyEntity, VdConstFilterFig.FILTERFIG_POLYFACE_FACE_SELECT);

            if (selectObjectArray == null)
                return -1;

            if (selectObjectArray.Count == 0)
                return -1;

            if (selectObjectArray[0].Outer() as vdPolyface != mPolyface)
                return -1;

            return selectObjectArray[0].UserId;
        }

        /// <summary>
        /// Only select-one mode tracks the face under the cursor as it moves.
        /// </summary>
        protected override void OnPositionChanged(gPoint newPosition)
        {
            if (!mSelectOne)
                return;
            mActiveFace = SelectFaces(this.GdiMouseLocation);
        }

        protected override void PureDraw()
        {
            base.PureDraw();
            // Draws nothing when no face is under the cursor.
            if (mActiveFace == -1)
                return;
            // The hovered face is filled with highlighting on, and the filter is popped again
            // after drawing.
            this.Render.PushHighLightFilter(vdRender.HighLightFilter.On);
            mPolyface.PrepareBeforeDraw(this.Render);
            this.Render.DrawSolidPolygon(this, mPolyface.getSegmentPoints(mActiveFace, false), vdRender.PolygonType.Simple);
            mPolyface.AfterDraw(this.Render);
            this.Render.PopHighLightFilter();
        }

        public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
        {
            if (!IsStarted) return;
            if (!m_Visible) Show();
            if (!m_Visible) return;

            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                FinishAction(this);
                return;
            }
            if (e.Button != System.Windows.Forms.MouseButtons.Left) return;
            bool steek = (((int)BaseAction.PressedKeyCode & (int)Render.GlobalProperties.SelectActionKey) == (int)Render.GlobalProperties.SelectActionKey);

            int ret = SelectFaces(GdiMouseLocation);

            // A miss leaves the current selection unchanged, unlike the edge action, which clears
            // it on a plain miss.
            if (ret == -1)
                return;

            if ((!steek) && (!Render.GlobalProperties.PickAdd))
                mDefaultSelection.RemoveAll();

            bool conts = false;
            int pos = -1;

            // ContainsPos gives the face's position in the selection, or -1, and that position is
            // used for removal.
            pos = mDefaultSelection.ContainsPos(ret);
            conts = (pos != -1);
            if (steek)
            {
                if (conts)
                    mDefaultSelection.RemoveAt(pos);
                else
                {
                    mDefaultSelection.AddItem(ret);
                }
            }
            else if (!conts)
            {
                mDefaultSelection.AddItem(ret);
            }
            // In select-one mode the single pick ends the action right away, with no redraw.
            if (mSelectOne)
            {
                FinishAction(this);
                return;
            }
            // As in the edge action, changes that can remove faces need a full repaint. Plain
            // additions are drawn directly.
            if (steek || (!Render.GlobalProperties.PickAdd))
            {
                mLayout.RefreshGraphicsControl(null);
            }
            else
                DrawSelection(this.Render);
        }
    }
}

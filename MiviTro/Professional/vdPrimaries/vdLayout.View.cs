using System;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// The view of a layout (zooming, the zoom history, saved views), picking figures in it and
    /// its redraw request.
    /// </summary>
    public partial class vdLayout
    {
        #region Zoom

        #region Document

        /// <summary>
        /// The layout's figures, section clips and measured grid belong to the document the
        /// layout belongs to (registered with it, or not, as the layout is); its action stack gets
        /// its base action, as a viewport's does.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister)) return false;
            Entities.SetDocument(document, isDocumentUnregister);
            Sections.SetDocument(document, isDocumentUnregister);
            if (GridMeasure != null) GridMeasure.SetDocument(document, isDocumentUnregister);
            InitActions();
            return true;
        }

        #endregion

        #region UCS

        /// <summary>Sets the UCS by type: "WORLD", "VIEW" or "PREV" (the one before).</summary>
        public void UCS(string ucsType)
        {
            if (ucsType != null && string.Compare(ucsType, "WORLD", true) == 0)
                UCS(new Matrix());
            else if (ucsType != null && string.Compare(ucsType, "VIEW", true) == 0)
                UCS(World2ViewMatrix);
            else if (ucsType != null && string.Compare(ucsType, "PREV", true) == 0)
                UCSPrevious();
        }

        /// <summary>Sets the UCS to a world-to-user matrix, keeping the one before for UCSPrevious.</summary>
        public void UCS(Matrix mat)
        {
            if (mWorld2UserStack.Count == 0)
                mWorld2UserStack.Push(new Matrix(World2UserMatrix));
            World2UserMatrix = mat;
            mWorld2UserStack.Push(new Matrix(World2UserMatrix));
        }

        /// <summary>Sets the UCS from its origin and a point on each of its X and Y axes (world points).</summary>
        public void UCS(gPoint origin, gPoint xdir, gPoint ydir)
        {
            Vector x = new Vector(xdir - origin);
            x.Normalize();
            Vector y = new Vector(ydir - origin);
            y.Normalize();
            Matrix userMatrix = new Matrix();
            userMatrix.SetFrom(origin, x, y);
            UCS(userMatrix);
        }

        /// <summary>Sets the UCS of a named UCS.</summary>
        public void UCS(vdNamedUCS namedUCS)
        {
            if (namedUCS != null)
                UCS(namedUCS.UCSMatrix);
        }

        /// <summary>Goes back to the UCS before the current one (the world one when there is none).</summary>
        public void UCSPrevious()
        {
            if (mWorld2UserStack.Count == 0) return;
            mWorld2UserStack.Pop();
            Matrix m = new Matrix();
            if (mWorld2UserStack.Count > 0)
                m = mWorld2UserStack.Peek();
            World2UserMatrix = m;
        }

        #endregion

        /// <summary>Adds the current view to the zoom history.</summary>
        public void AddCurentZoomToHistory()
        {
            AddCurentZoomToHistory("");
        }

        /// <summary>
        /// Adds the current view to the zoom history; a named request is skipped when the last
        /// entry came from the same command.
        /// </summary>
        public void AddCurentZoomToHistory(string commandid)
        {
            lock (this)
            {
                if (!string.IsNullOrEmpty(commandid) && zoomHistoryStack.Count > 0 && zoomHistoryStack.Peek().CommandId == commandid)
                    return;
                zoomHistory lastZoom = new zoomHistory(ViewCenter, ViewSize, World2ViewMatrix);
                lastZoom.CommandId = commandid ?? "";
                zoomHistoryStack.Push(lastZoom);
            }
        }

        /// <summary>
        /// The visible viewport of the layout whose outline holds the pixel pt (the last one drawn
        /// when they overlap); null when there is none.
        /// </summary>
        public vdViewport GetViewportFromPoint(Point pt)
        {
            vdRender render = Render;
            if (render == null)
                return null;
            vdViewport found = null;
            gPoint ppt = new gPoint(pt.X, pt.Y);
            foreach (Iviewport ivp in GetVisibleViewports())
            {
                vdViewport vp = ivp as vdViewport;
                if (vp == null || !vp.IsVisible())
                    continue;
                gPoints clip = vp.ClipBoundaryPoints;
                if (clip == null || clip.Count < 3)
                    continue;
                gPoints pixels = new gPoints();
                foreach (gPoint p in clip)
                    pixels.Add(render.World2Pixelmatrix.Transform(p));
                if (new MiviTro.Render.Region(pixels).IsPointInside(ppt))
                    found = vp;
            }
            return found;
        }

        /// <summary>Goes back to the last view of the zoom history; false when it is empty.</summary>
        public bool ZoomPrevious()
        {
            lock (this)
            {
                if (zoomHistoryStack.Count == 0)
                    return false;
                zoomHistory lastZoom = zoomHistoryStack.Pop();
                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
                ViewCenter = lastZoom.ViewCenter;
                ViewSize = lastZoom.ViewSize;
                World2ViewMatrix = lastZoom.World2ViewMatrix;
                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
                return true;
            }
        }

        /// <summary>Shows the area between two corners given in view coordinates.</summary>
        public void ZoomWindow(gPoint w1, gPoint w2)
        {
            if (w1 == null || w2 == null)
                return;
            AddCurentZoomToHistory();
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
            ViewSize = Render.GetFittingViewSize(new Box(w1, w2));
            ViewCenter = gPoint.MidPoint(w1, w2);
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
        }

        /// <summary>Scales the view size by the factor (above 1 zooms out).</summary>
        public void ZoomScale(double scalefactor)
        {
            if (scalefactor <= 0.0)
                return;
            AddCurentZoomToHistory();
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
            ViewSize *= scalefactor;
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
        }

        /// <summary>Shows the figures of the layout together with its limits.</summary>
        public void ZoomAll()
        {
            if (Document == null)
                return;
            Box ext = new Box(Entities.GetBoundingBoxClone(true, false));
            Box limits = new Box(Limits);
            limits.TransformBy(User2WorldMatrix);
            ext.AddBox(limits);
            if (ext.IsEmpty)
                return;
            ext.TransformBy(World2ViewMatrix);
            ZoomWindow(ext.Min, ext.Max);
        }

        /// <summary>Shows all the figures of the layout (its limits when it has none).</summary>
        public void ZoomExtents()
        {
            if (Document == null)
                return;
            Box ext = new Box(Entities.GetBoundingBoxClone(true, false));
            if (ext.IsEmpty)
            {
                ZoomAll();
                return;
            }
            ext.TransformBy(World2ViewMatrix);
            gPoint center;
            double size = Render.GetFittingViewSize(ext, out center);
            AddCurentZoomToHistory();
            Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
            ViewCenter = center;
            ViewSize = size;
            Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
        }

        /// <summary>Sets the view of the layout from a saved view.</summary>
        public void SetFromView(vdView view)
        {
            if (view == null)
                return;
            ViewCenter = view.ViewCenter;
            LensAngle = view.ViewLensAngle;
            FocalLength = view.ViewFocalLength;
            PerspectiveMod = view.ViewPerspectiveMod;
            RenderMode = view.ViewRenderMode;
            ViewSize = view.ViewSize;
            World2ViewMatrix = view.ViewWorldToViewMatrix;
        }

        /// <summary>The section clips of the layout that are enabled.</summary>
        public vdSectionClips AppliedSections()
        {
            vdSectionClips res = new vdSectionClips();
            foreach (vdSectionClip clip in Sections)
                if (clip != null && clip.Enable)
                    res.AddItem(clip);
            return res;
        }

        #endregion

        #region Redraw

        /// <summary>Asks for the layout to be drawn again.</summary>
        public void Invalidate()
        {
            if (Render != null)
                Render.Invalidate(false);
        }

        /// <summary>The settings of the document the layout belongs to.</summary>
        public IDocumentProperties DocProperties
        {
            get { return Document; }
        }

        #endregion

        #region Copy

        /// <summary>Copies the properties of another layout (its view and settings) but not its figures.</summary>
        public void MatchPropertiesWithoutEntities(vdPrimary _from, vdDocument thisdocument)
        {
            vdLayout from = _from as vdLayout;
            base.MatchProperties(_from, thisdocument);
            if (from == null || ReferenceEquals(from, this))
                return;
            World2ViewMatrix = from.World2ViewMatrix;
            ViewCenter = new gPoint(from.ViewCenter);
            ViewSize = from.ViewSize;
            LensAngle = from.LensAngle;
            FocalLength = from.FocalLength;
            PerspectiveMod = from.PerspectiveMod;
            RenderMode = from.RenderMode;
            Limits = new Box(from.Limits);
        }

        #endregion

        #region Picking

        /// <summary>The figure under a pixel (within a square of SelectingSize pixels); null when there is none.</summary>
        public vdFigure GetEntityFromPoint(Point Pt, int SelectingSize, bool BreakOnMessage)
        {
            return GetEntityFromPoint(Pt, SelectingSize, BreakOnMessage, vdDocument.LockLayerMethodEnum.EnableAll);
        }

        /// <summary>
        /// The figure under a pixel that the lock-layer method lets be picked; null when there is
        /// none.
        /// </summary>
        public vdFigure GetEntityFromPoint(Point Pt, int SelectingSize, bool BreakOnMessage, vdDocument.LockLayerMethodEnum locklayerMethod)
        {
            RenderSelect.RenterSelectObjectArray selected;
            Select3d(false, vdglTypes.ScanFlag.NONE, OsnapMode.NONE, null, locklayerMethod, Pt, SelectingSize, BreakOnMessage, out selected);
            if (selected == null || selected.Count == 0)
                return null;
            foreach (RenderSelect.RenterSelectObject item in selected)
            {
                vdFigure fig = FilterSelectedObject(item, Document.LockLayerMethod & locklayerMethod, Constants.VdConstFilterFig.FILTERFIG_NONE);
                if (fig != null)
                    return fig;
            }
            return null;
        }

        /// <summary>
        /// The innermost figure under a pixel (a figure inside a block reference), the outermost
        /// figure that holds it, and the matrix from the inner figure to the world.
        /// </summary>
        public vdFigure GetInnerEntityFromPoint(out Matrix EcsToWorld, out vdFigure outermost, Point Pt, int SelectingSize, bool BreakOnMessage)
        {
            EcsToWorld = null;
            outermost = null;
            RenderSelect.RenterSelectObjectArray selected;
            Select3d(true, vdglTypes.ScanFlag.NONE, OsnapMode.NONE, null, vdDocument.LockLayerMethodEnum.EnableAll, Pt, SelectingSize, BreakOnMessage, out selected);
            if (selected == null || selected.Count == 0)
                return null;
            RenderSelect.RenterSelectObject hit = selected[0];
            outermost = hit.Outer() as vdFigure;
            vdFigure inner = hit.Inner() as vdFigure;
            EcsToWorld = new Matrix();
            if (hit.mFigStackItem != null && hit.mFigStackItem.Length > 0)
            {
                RenderSelect.FigureStackItem last = hit.mFigStackItem[hit.mFigStackItem.Length - 1];
                if (last != null && last.mMatrix != null)
                    EcsToWorld = new Matrix(last.mMatrix);
            }
            return inner ?? outermost;
        }

        /// <summary>
        /// The innermost figures of entities under a pixel (a figure inside a block reference is
        /// given, not the reference), each with the matrix that places it in the world; only the
        /// first one found when returnFirst.
        /// </summary>
        public void GetInnerEntitiesListFromPoint(vdEntities entities, Point Pt, int SelectingSize, out vdArray<vdFigure> figures, out vdArray<Matrix> matrixes, bool returnFirst)
        {
            GetInnerEntitiesListFromPoint(entities, Pt, SelectingSize, out figures, out matrixes, returnFirst, vdDocument.LockLayerMethodEnum.EnableAll);
        }

        public void GetInnerEntitiesListFromPoint(vdEntities entities, Point Pt, int SelectingSize, out vdArray<vdFigure> figures, out vdArray<Matrix> matrixes, bool returnFirst, vdDocument.LockLayerMethodEnum locklayerMethod)
        {
            figures = new vdArray<vdFigure>();
            matrixes = new vdArray<Matrix>();
            RenderSelect.RenterSelectObjectArray selected;
            Select3d(true, vdglTypes.ScanFlag.NONE, OsnapMode.NONE, entities, locklayerMethod, Pt, SelectingSize, false, out selected);
            if (selected == null)
                return;
            foreach (RenderSelect.RenterSelectObject hit in selected)
            {
                vdFigure fig = (hit.Inner() ?? hit.Outer()) as vdFigure;
                if (fig == null)
                    continue;
                Matrix m = new Matrix();
                if (hit.mFigStackItem != null && hit.mFigStackItem.Length > 0)
                {
                    RenderSelect.FigureStackItem last = hit.mFigStackItem[hit.mFigStackItem.Length - 1];
                    if (last != null && last.mMatrix != null)
                        m = new Matrix(last.mMatrix);
                }
                figures.AddItem(fig);
                matrixes.AddItem(m);
                if (returnFirst)
                    break;
            }
        }

        /// <summary>
        /// The figure under a pixel that has a tooltip or a URL; AllObjectsAreSearched is false
        /// when the search stopped early.
        /// </summary>
        public vdFigure GetToolTipFigure(Point Pt, int SelectingSize, bool BreakOnMessage, out bool AllObjectsAreSearched)
        {
            RenderSelect.RenterSelectObjectArray selected;
            vdRender.DrawStatus status = Select3d(false, vdglTypes.ScanFlag.TOOLTIP, OsnapMode.NONE, null, vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip, Pt, SelectingSize, BreakOnMessage, out selected);
            AllObjectsAreSearched = status != vdRender.DrawStatus.Break;
            return GetToolTipFigure(selected);
        }

        /// <summary>The first of the picked figures that has a tooltip or a URL.</summary>
        internal vdFigure GetToolTipFigure(RenderSelect.RenterSelectObjectArray selected)
        {
            if (selected == null || Document == null)
                return null;
            foreach (RenderSelect.RenterSelectObject item in selected)
            {
                vdFigure fig = FilterSelectedObject(item, Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip, Constants.VdConstFilterFig.FILTERFIG_NONE);
                if (fig == null)
                    continue;
                if (!string.IsNullOrEmpty(fig.ToolTip) || !string.IsNullOrEmpty(fig.URL))
                    return fig;
            }
            return null;
        }

        /// <summary>The figures inside a box of the view, each with its matrix to the view.</summary>
        public SelectedObjectArray GetTransformedSelectedObjects(Box SelectionViewBox)
        {
            return SelectedObjectArray.GetTransformedSelectedObjects(Entities, SelectionViewBox, Render, AppliedSections(),
                Document != null && Document.IgnoreLockLayers, false);
        }

        /// <summary>The figures inside (or, when isCrossing, also crossing) a polygon of the view.</summary>
        public SelectedObjectArray GetTransformedSelectedObjects(gPoints SelectionViewPolygon, bool isCrossing)
        {
            return SelectedObjectArray.GetTransformedSelectedObjects(Entities, SelectionViewPolygon, isCrossing, Render, AppliedSections(),
                Document != null && Document.IgnoreLockLayers, false);
        }

        #endregion
    }
}

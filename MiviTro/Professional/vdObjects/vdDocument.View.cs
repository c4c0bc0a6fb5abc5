using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The document's view commands (they act on the active layout, or on its active viewport),
    /// its event freezing stacks and the point display styles.
    /// </summary>
    public sealed partial class vdDocument
    {
        /// <summary>
        /// Point display styles (PointStyleMode): one inner shape, with CircularFill and/or
        /// BigSquareFill added around it.
        /// </summary>
        public static class PointStyle
        {
            public const int PointFill = 0;
            public const int NoFill = 1;
            public const int PlusSignFill = 2;
            public const int ExSignFill = 3;
            public const int VerticalLineFill = 4;
            public const int CircularFill = 32;
            public const int BigSquareFill = 64;
        }

        /// <summary>While the top entry is true, modify events are not raised.</summary>
        public Stack<bool> FreezeModifyEvents
        {
            get { return mFreezeModifyEvents; }
        }

        /// <summary>While the top entry is true, figure draw events are not raised.</summary>
        public Stack<bool> FreezeEntityDrawEvents
        {
            get { return mFreezeEntityDrawEvents; }
        }

        /// <summary>The active layout's cursor positions (see vdLayout.CursorPos, CursorPosCCS, CCS_CursorPos).</summary>
        public gPoint CursorPos(System.Drawing.Point gdilocation) { return ActiveLayOut.CursorPos(gdilocation); }
        public gPoint CursorPosCCS(System.Drawing.Point gdilocation) { return ActiveLayOut.CursorPosCCS(gdilocation); }
        public gPoint CCS_CursorPos() { return ActiveLayOut.CCS_CursorPos(); }

        /// <summary>The window message that makes the waiting action parse the next queued command string.</summary>
        static int mActionParseUserVdrawMessage = 0;

        /// <summary>The render of the active layout (or of its active viewport).</summary>
        [System.ComponentModel.Browsable(false)]
        public vdRender ActiveRender
        {
            get { return mActiveLayOut == null ? null : mActiveLayOut.ActiveRender; }
        }

        /// <summary>Waits until the action ends (the message queue is not cleared).</summary>
        internal MiviTro.Actions.StatusCode ActionWaitToFinish(MiviTro.Actions.BaseAction action)
        {
            return ActionWaitToFinish(action, false);
        }

        /// <summary>Sets the user coordinate system of the active view from its world-to-user matrix.</summary>
        public void UCS(Matrix world2user)
        {
            if (mActiveLayOut == null)
                return;
            World2UserMatrix = world2user == null ? new Matrix() : new Matrix(world2user);
        }

        /// <summary>Sets the UCS of the active view from its origin and a point on each of its X and Y axes (world points).</summary>
        public void UCS(gPoint origin, gPoint xdir, gPoint ydir)
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view is vdViewport) ((vdViewport)view).UCS(origin, xdir, ydir);
            else if (view is vdLayout) ((vdLayout)view).UCS(origin, xdir, ydir);
        }

        /// <summary>Sets a named user coordinate system: "WORLD" makes it the world system.</summary>
        public void UCS(string name)
        {
            if (string.Compare(name, "WORLD", StringComparison.OrdinalIgnoreCase) == 0)
                UCS(new Matrix());
        }

        /// <summary>Clears the prompt shown to the user.</summary>
        public void Prompt()
        {
            Prompt(null);
        }

        public void AddCurentZoomToHistory()
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view != null) view.AddCurentZoomToHistory();
        }

        public void ZoomWindow(gPoint w1, gPoint w2)
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view != null) view.ZoomWindow(w1, w2);
        }

        public void ZoomExtents()
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view != null) view.ZoomExtents();
        }

        public void ZoomAll()
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view != null) view.ZoomAll();
        }

        public void ZoomScale(double scalefactor)
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view != null) view.ZoomScale(scalefactor);
        }
    
        public void AddCurentZoomToHistory(string commandid)
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view != null) view.AddCurentZoomToHistory(commandid);
        }

        /// <summary>Goes back to the previous view of the active view; false when its history is empty.</summary>
        public bool ZoomPrevious()
        {
            IvdRenderingView view = ActiveRenderingView;
            if (view is vdViewport) return ((vdViewport)view).ZoomPrevious();
            if (view is vdLayout) return ((vdLayout)view).ZoomPrevious();
            return false;
        }

        /// <summary>The zoom history of the active view (the active viewport's or the layout's).</summary>
        internal Stack<zoomHistory> ActiveZoomHistoryStack
        {
            get
            {
                IvdRenderingView view = ActiveRenderingView;
                if (view is vdViewport) return ((vdViewport)view).zoomHistoryStack;
                if (view is vdLayout) return ((vdLayout)view).zoomHistoryStack;
                return new Stack<zoomHistory>();
            }
        }

        /// <summary>
        /// Applies the section clips of the active view, and in a model layout the document's
        /// lights, to the render an action draws into (as the layout does before drawing its scene).
        /// </summary>
        public void ActionApplySectionAndLights(vdRender render)
        {
            if (render == null || mActiveLayOut == null)
                return;
            IvdRenderingView view = ActiveRenderingView;
            vdSectionClips sections = view != null ? view.AppliedSections() : null;
            if (sections != null)
            {
                render.ClearAllSectionClips();
                sections.ApplySectionClips(render);
            }
            if (mActiveLayOut.IsModel && render.IsWire2d && Lights != null)
                Lights.Draw(render);
        }

        /// <summary>The figures of the active layout found at a pixel of its view within picksize pixels.</summary>
        public vdEntities Select3d(System.Drawing.Point pt, int picksize)
        {
            vdEntities ret = new vdEntities();
            ret.SetUnRegisterDocument(this);
            if (mActiveLayOut == null)
                return ret;
            RenderSelect.RenterSelectObjectArray selected;
            mActiveLayOut.Select3d(false, mActiveLayOut.LayoutOrViewPortEntities(), pt, picksize, false, out selected);
            if (selected != null)
            {
                foreach (RenderSelect.RenterSelectObject item in selected)
                {
                    vdFigure fig = item.Outer() as vdFigure;
                    if (fig != null && !ret.FindItem(fig))
                        ret.AddItem(fig);
                }
            }
            return ret;
        }
}
}

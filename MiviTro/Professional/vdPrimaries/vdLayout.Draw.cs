using System;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// The steps of drawing a layout that derived layouts (vdLayoutSplit) change.
    /// </summary>
    public partial class vdLayout
    {
        /// <summary>
        /// Readies the layout's render for a drawing pass: the document's render settings and the
        /// extents of the figures (with the grid limits when the grid is shown), which the render
        /// uses for its depth range.
        /// </summary>
        internal virtual void PrepareRenderStartDraw()
        {
            if (Document == null)
                return;
            vdRender render = Render;
            if (render == null)
                return;
            render.GlobalProperties = Document.GlobalRenderProperties;
            Box extents = new Box(Entities.GetBoundingBoxClone(true, false));
            render.DrawingExtents = extents;
            Update3DRenderDrawingExtents(render);
        }

        /// <summary>True when the paper of the printer is drawn behind a paper layout.</summary>
        internal virtual bool CanDrawPrinterPaper(vdRender render)
        {
            if (Document == null || IsModel || Document.DisableShowPrinterPaper)
                return false;
            return render != null && !render.IsPrinting;
        }

        /// <summary>
        /// Draws the figures a second time for each section whose cut is offset (a jogged
        /// section): each enabled section is applied alone, so the figures beyond its plane are
        /// drawn as well. The status of the last pass is left in ret.
        /// </summary>
        internal virtual void DrawSectionOffsetEntities(vdEntities entities, vdRender render, vdSectionClips sections,
            bool FireMeterProgress, ref vdRender.DrawStatus ret)
        {
            if (entities == null || render == null || sections == null || sections.Count < 2)
                return;
            foreach (vdSectionClip section in sections)
            {
                if (section == null || !section.Enable)
                    continue;
                vdSectionClips single = new vdSectionClips();
                single.AddItem(section);
                ret = vdEntities.DrawScene(Document, single, null, entities, render, FireMeterProgress);
                if (ret == vdRender.DrawStatus.Break)
                    return;
            }
        }
    
        /// <summary>
        /// Draws the layout into the render (onto graphics and its memory bitmap): the background,
        /// the grid, the figures with the layout's sections and the document's notes, with the
        /// document's draw events. Returns the status of the drawing (Break when it was
        /// interrupted by a message).
        /// </summary>
        internal vdRender.DrawStatus Draw(vdRender render, Graphics graphics, Bitmap memoryBitmap, bool updateProperties, bool fireMeterProgress)
        {
            if (Document == null || render == null)
                return vdRender.DrawStatus.Failed;
            if (Document.DisableRedraw)
                return vdRender.DrawStatus.Successed;
            PrepareRenderStartDraw();
            if (graphics != null)
                render.graphics = graphics;
            if (memoryBitmap != null)
                render.MemoryBitmap = memoryBitmap;
            render.StartDraw(updateProperties);
            if (!render.Started)
                return render.StatusDraw;
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
            try
            {
                if (!Document.RaiseOnDrawBackground(render))
                {
                    Color bk = BkColorEx;
                    if (vdRender.IsColorEmpty(bk))
                        bk = Document.Palette.Background;
                    render.Clear(bk);
                }
                DrawGrid(render, true);
                if (!Document.RaiseOnDraw(render))
                {
                    status = PureDrawEntities(Entities, null, render, AppliedSections(), fireMeterProgress);
                    if (status != vdRender.DrawStatus.Break)
                    {
                        DrawGrid(render, false);
                        Document.Notes.Draw(render);
                        Document.RaiseOnDrawAfter(render);
                    }
                }
            }
            catch (Exception ex)
            {
                Document.RaiseGenericError("vdLayout.Draw", ex.Message);
            }
            render.EndDraw();
            // The graphics and bitmap set for this draw are not kept: the graphics context
            // recreates its surfaces on a resize, and later draws ask it for the current ones.
            if (graphics != null)
                render.graphics = null;
            if (memoryBitmap != null)
                render.MemoryBitmap = null;
            if (status != vdRender.DrawStatus.Break)
                status = render.StatusDraw;
            return status;
        }

        /// <summary>
        /// Draws the figures into a render that has started drawing, with the frozen layers of
        /// the viewport (when one is given) and the sections; in a 2D wire model the document's
        /// lights are drawn first.
        /// </summary>
        internal vdRender.DrawStatus PureDrawEntities(vdEntities entities, vdViewport viewport, vdRender render, vdSectionClips sections, bool fireMeterProgress)
        {
            if (Document == null || render == null || entities == null)
                return vdRender.DrawStatus.Failed;
            vdLights lights = IsModel && render.IsWire2d ? Document.Lights : null;
            Document.PushLayoutFrozenLayers(viewport);
            vdRender.DrawStatus status;
            try
            {
                status = vdEntities.DrawScene(Document, sections, lights, entities, render, fireMeterProgress);
                if (status != vdRender.DrawStatus.Break && sections != null && sections.Count > 1)
                    DrawSectionOffsetEntities(entities, render, sections, fireMeterProgress, ref status);
            }
            finally
            {
                Document.PopLayoutFrozenLayers();
            }
            return status;
        }

        /// <summary>
        /// Copies what the layout has drawn (and the overlay of its actions) onto its window
        /// control; control is the window to use, or null for the one the layout draws in.
        /// </summary>
        public void RefreshGraphicsControl(System.Windows.Forms.Control control)
        {
            vdRender render = ActiveActionRender;
            if (render == null)
                render = Render;
            if (render == null || render.GraphicsContext == null)
                return;
            if (control == null)
                control = render.GraphicsContext.control;
            if (control == null || control.IsDisposed || render.GraphicsContext.ControlGraphics == null)
                return;
            lock (control)
            {
                render.Refresh(render.GraphicsContext.ControlGraphics, 0, 0);
            }
        }
}
}

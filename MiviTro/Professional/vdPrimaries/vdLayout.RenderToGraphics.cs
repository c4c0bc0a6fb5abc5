namespace MiviTro.Professional.vdPrimaries
{
    using System;
    using System.Drawing;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Render;

    public partial class vdLayout
    {
        /// <summary>
        /// Draws the figures of the layout into the graphics, on a width x height pixel area:
        /// the rendering area (world coordinates) framed in it, or with no area the view of the
        /// layout as it is (its center and view size).
        /// </summary>
        public void RenderToGraphics(Graphics gr, Box renderingArea, int width, int height)
        {
            if (gr == null || Document == null || width <= 0 || height <= 0) return;
            MultiRender render = new MultiRender();
            render.MatchProperties(this.Render);
            render.GlobalProperties = Document.GlobalRenderProperties;
            render.Palette = this.Render.Palette;
            render.BkColor = vdRender.IsColorEmpty(BkColorEx) ? Document.Palette.Background : BkColorEx;
            render.Display = vdRender.DisplayMode.PRINT_MAX;
            render.UpperLeft = new Point(0, 0);
            render.Width = width;
            render.Height = height;
            if (renderingArea != null && !renderingArea.IsEmpty)
            {
                Box viewBox = new Box(renderingArea);
                viewBox.TransformBy(render.CurrentMatrix);
                gPoint center;
                render.ViewSize = render.GetFittingViewSize(viewBox, out center);
                render.ViewCenter = center;
            }
            render.graphics = gr;
            render.StartDraw(true);
            if (render.Started)
            {
                render.Clear(render.BackgroundColor);
                vdEntities.DrawScene(Document, null, null, this.Entities, render, false);
                render.EndDraw();
            }
            render.graphics = null;
            render.Destroy(false);
        }

        /// <summary>Draws the layout's view as it is into the whole bitmap.</summary>
        public void RenderToBitmap(Bitmap bmp)
        {
            if (bmp == null) return;
            using (Graphics gr = Graphics.FromImage(bmp))
                RenderToGraphics(gr, null, bmp.Width, bmp.Height);
        }
    }
}

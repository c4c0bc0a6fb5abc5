namespace MiviTro.Professional.vdPrimaries
{
    using System.Drawing;
    using MiviTro.Geometry;

    public partial class vdLayout
    {
        /// <summary>
        /// Draws the rendering area into the width x height pixel rectangle whose upper-left corner
        /// is (xOrigin, yOrigin) of the graphics. The figures are drawn straight into the graphics,
        /// with no intermediate bitmap, so the area needs no splitting into splitSize tiles.
        /// </summary>
        public void RenderToGraphics(Graphics gr, Box renderingArea, int xOrigin, int yOrigin, int width, int height, int splitSize)
        {
            if (gr == null) return;
            System.Drawing.Drawing2D.GraphicsState state = gr.Save();
            try
            {
                gr.TranslateTransform(xOrigin, yOrigin);
                gr.SetClip(new Rectangle(0, 0, width, height), System.Drawing.Drawing2D.CombineMode.Intersect);
                RenderToGraphics(gr, renderingArea, width, height);
            }
            finally
            {
                gr.Restore(state);
            }
        }
    }
}

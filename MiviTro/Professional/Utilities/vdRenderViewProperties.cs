/*
 * Holds a render view's size, center, pixel dimensions and upper-left corner, and derives the
 * world-space box that the view covers.
 */
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.Professional.Utilities
{
    internal class vdRenderViewProperties
    {
        public double mViewSize = 1;
        public gPoint mViewCenter = new gPoint();
        public int mWidth = 1;
        public int mOriginalWidth = 1;
        /// <summary>
        /// Defaults of 1 keep the division by mHeight in Extends defined.
        /// </summary>
        public int mHeight = 1;
        public int mOriginalHeight = 1;
        public int div = 1;
        public vdRenderViewProperties()
        {
        }

        public vdRenderViewProperties(double viewsize, gPoint viewcenter, int width, int height, Point UpperLeft, vdRender.VdConstPerspectiveMod perspectivemod)
        {
            this.mViewSize = viewsize;
            this.mOriginalWidth = mWidth=width;
            this.mOriginalHeight = mHeight = height;
            this.mUL.X = UpperLeft.X;
            this.mUL.Y = UpperLeft.Y;
            this.mViewCenter.CopyFrom(viewcenter);
            this.mperspectivemod = perspectivemod;

        }

        public Point mUL = new Point();
        public Box Extends
        {
            get
            {
                // mViewSize is the view height, and the width follows from the pixel aspect.
                // Example: size 10 with 200 by 100 pixels gives half extents (10, 5), so a center
                // at the origin yields the box from (-10, -5) to (10, 5).
                gPoint size = new gPoint(mViewSize / (mHeight) * mWidth, mViewSize) * 0.5;
                return new Box(mViewCenter - size, mViewCenter + size);
            }
        }

        public vdRender.VdConstPerspectiveMod mperspectivemod;
    }
}

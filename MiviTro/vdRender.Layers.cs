namespace MiviTro.Render.GDIDraw
{
    /// <summary>How a drawn pen mixes with the pixels underneath (Win32 R2_xxx raster operations).</summary>
    public enum drawingMode
    {
        R2_XORPEN = 7,
        R2_COPYPEN = 13,
    }
}

namespace MiviTro.Render
{
    using System;
    using System.Drawing;
    using MiviTro.Geometry;
    using MiviTro.Render.GDIDraw;

    public abstract partial class vdRender
    {
        /// <summary>
        /// The largest size inside rect that has the aspect of the extents: one side of rect is
        /// kept and the other is shrunk. Empty or flat extents give rect unchanged.
        /// </summary>
        public static Size MapExtendsToRect(Box extents, Size rect)
        {
            if (extents == null || extents.IsEmpty || extents.Width <= 0.0 || extents.Height <= 0.0 || rect.Width <= 0 || rect.Height <= 0)
                return rect;
            double aspect = extents.Width / extents.Height;
            if ((double)rect.Width / rect.Height > aspect)
                return new Size(Math.Max(1, (int)Math.Round(rect.Height * aspect)), rect.Height);
            return new Size(rect.Width, Math.Max(1, (int)Math.Round(rect.Width / aspect)));
        }

        /// <summary>
        /// Sets the raster operation of the pens as a colour mix mode (XOR pen or copy pen) and
        /// returns the previous one.
        /// </summary>
        public drawingMode SetMixMode(drawingMode mode)
        {
            vdglTypes.COLOR_MIX old = SetColorMixMode(mode == drawingMode.R2_XORPEN ? vdglTypes.COLOR_MIX.Xor : vdglTypes.COLOR_MIX.None);
            return old == vdglTypes.COLOR_MIX.Xor ? drawingMode.R2_XORPEN : drawingMode.R2_COPYPEN;
        }
    }
}

namespace MiviTro.Render
{
    using MiviTro.Geometry;

    public abstract partial class vdRender
    {
        /// <summary>The pixel position of a view point, unrounded (z kept as the view matrix gives it).</summary>
        public gPoint View2PixelD(gPoint pt)
        {
            return View2PixelMatrix.Transform(pt);
        }
    }
}

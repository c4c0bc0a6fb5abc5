using System;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdPrimaries
{
    public partial class vdLayout
    {
        /// <summary>
        /// The scroll bar settings (in pixels) for the view: the range covers the extents of the
        /// layout and the view, a page is the view, and the value is where the view stands in the
        /// range (the vertical value grows downwards).
        /// </summary>
        public void GetScrollingProperties(out ScrollPropereties hScroll, out ScrollPropereties vScroll)
        {
            hScroll = new ScrollPropereties();
            vScroll = new ScrollPropereties();
            double ps = PixelSize;
            if (Render == null || !(ps > 0.0)) return;
            double h = ViewSize, w = h * Render.AspectRatio;
            gPoint c = ViewCenter;
            Box view = new Box(new gPoint(c.x - w / 2.0, c.y - h / 2.0, 0.0), new gPoint(c.x + w / 2.0, c.y + h / 2.0, 0.0));
            Box all = new Box(view);
            Box ext = GetExtents();
            if (ext != null && !ext.IsEmpty) all.AddBox(ext);
            SetScroll(ref hScroll, all.Width / ps, w / ps, (view.Left - all.Left) / ps);
            SetScroll(ref vScroll, all.Height / ps, h / ps, (all.Top - view.Top) / ps);
        }

        static void SetScroll(ref ScrollPropereties sp, double range, double page, double value)
        {
            sp.Minimum = 0;
            sp.LargeChange = (int)Math.Max(1.0, Math.Min(int.MaxValue / 2, page));
            sp.SmallChange = Math.Max(1, sp.LargeChange / 10);
            sp.Maximum = (int)Math.Max(sp.LargeChange, Math.Min(int.MaxValue, Math.Ceiling(range)));
            sp.Value = (int)Math.Max(0.0, Math.Min(sp.Maximum - sp.LargeChange + 1, Math.Round(value)));
        }
    }
}

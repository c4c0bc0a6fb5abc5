/*
 * Draws a 16 by 16 magnifier the first time it is asked for and caches it in a static field, so
 * every caller gets the same Bitmap object.
 */
using System.Drawing;
using System.Drawing.Drawing2D;

namespace EOMRevitBrowserWFC.Properties
{
    /// <summary>
    /// The browser's images. The search label's magnifier is drawn here.
    /// </summary>
    internal static class Resources
    {
        static Bitmap _search;

        internal static Bitmap search
        {
            get
            {
                if (_search == null)
                {
                    _search = new Bitmap(16, 16);
                    using (Graphics g = Graphics.FromImage(_search))
                    using (Pen lens = new Pen(Color.DimGray, 2f))
                    using (Pen handle = new Pen(Color.DimGray, 3f))
                    {
                        g.SmoothingMode = SmoothingMode.AntiAlias;
                        // The lens circle covers pixels 2 to 10, and the thicker handle runs from
                        // its lower right to the point 14,14.
                        g.DrawEllipse(lens, 2, 2, 8, 8);
                        g.DrawLine(handle, 9, 9, 14, 14);
                    }
                }
                return _search;
            }
        }
    }
}

using System;
using System.Drawing;
using System.Windows.Forms;

namespace IxreNia.STDOLE
{
    /// <summary>
    /// Converts bitmaps to and from the OLE picture objects (IPictureDisp) that automation clients pass,
    /// through the conversions Windows Forms offers its ActiveX hosts.
    /// </summary>
    public static class Utilities
    {
        sealed class PictureHost : AxHost
        {
            PictureHost() : base("00000000-0000-0000-0000-000000000000") { }
            internal static object ToPicture(Image image) { return GetIPictureDispFromPicture(image); }
            internal static Image FromPicture(object picture) { return GetPictureFromIPictureDisp(picture); }
        }

        public static object BitmapToIPictureDisp(Bitmap bmp)
        {
            if (bmp == null) return null;
            return PictureHost.ToPicture(bmp);
        }

        public static Bitmap IPictureDispToBitmap(object Picture)
        {
            if (Picture == null) return null;
            Image image = PictureHost.FromPicture(Picture);
            return image == null ? null : image as Bitmap ?? new Bitmap(image);
        }

        /// <summary>A cursor from an OLE picture (an icon or bitmap); null when the picture holds no image.</summary>
        public static Cursor IPictureDispToCursor(object Picture)
        {
            Bitmap bmp = IPictureDispToBitmap(Picture);
            if (bmp == null) return null;
            return new Cursor(bmp.GetHicon());
        }
    }
}

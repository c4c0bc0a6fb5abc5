/*
 * Declares a COM-visible contract for converting between GDI+ bitmaps and OLE picture objects, and
 * a change-notification delegate that carries only its sender.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;

using MiviTro.Geometry;
namespace IxreNia
{
    [ComVisibleAttribute(true)]
    [Guid("0A154CDB-D121-4D14-8B30-7EEC41B30A75")]
    public interface IvdUtilityEx
	{
		object BitmapToIPictureDisp(Bitmap bmp);
		Bitmap IPictureDispToBitmap(object Picture);
	}
	[ComVisible(false)]
	public delegate void  PropertyChangedEventHandler(object sender);
}

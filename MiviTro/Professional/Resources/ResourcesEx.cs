/*
 * Holds the cursors, bitmaps and logo stream used by the professional UI, as static fields of one
 * internal class. Every field is filled by its own vdResourceManager call, using a file name and
 * the shared ResorcePath prefix. All of these initializers run when the class is first touched, so
 * the first use of any one member creates all of them.
 */
using System.IO;
using System.Drawing;
using System.Windows.Forms;

using MiviTro.Serialize;


namespace MiviTro.Professional.Resources
{
	/// <summary>
	/// Static field initializers run once, in declaration order, the first time any member is used.
	/// An exception from any loader call here would surface as a TypeInitializationException, and
	/// the class would then be unusable for the rest of the process.
	/// </summary>
	internal static class ResourcesEx
	{

      /// <summary>
      /// Shared resource path passed to every loader call below; changing it moves the lookup for
      /// all fields at once.
      /// </summary>
      private const string ResorcePath = "vdrawcore6.ProfessionalLogic.vdpro.Resources";

      /// <summary>
      /// Cursors are public while the other fields are internal, so code outside this assembly can
      /// reach only these six.
      /// </summary>
      public static Cursor handpan = vdResourceManager.GetResourceCursor(typeof(MiviTro.Professional.Resources.ResourcesEx), "HandPan.ico", ResorcePath, "", false);
      public static Cursor rot3d = vdResourceManager.GetResourceCursor(typeof(MiviTro.Professional.Resources.ResourcesEx), "rot3d.ico", ResorcePath, "", false);
      public static Cursor rot3d_2 = vdResourceManager.GetResourceCursor(typeof(MiviTro.Professional.Resources.ResourcesEx), "rot3d_2.ico", ResorcePath, "", false);
      /// <summary>
      /// Every loader call in this class passes the same last two arguments, an empty string and
      /// false, and only the file name changes.
      /// </summary>
      public static Cursor urlhand = vdResourceManager.GetResourceCursor(typeof(MiviTro.Professional.Resources.ResourcesEx), "urlhand.ico", ResorcePath, "", false);
      public static Cursor urlhandopen = vdResourceManager.GetResourceCursor(typeof(MiviTro.Professional.Resources.ResourcesEx), "urlhandopen.ico", ResorcePath, "", false);
      public static Cursor rot3d_v = vdResourceManager.GetResourceCursor(typeof(MiviTro.Professional.Resources.ResourcesEx), "rot3d_v.ico", ResorcePath, "", false);

      /// <summary>
      /// The bitmap fields use GetResourceBitmap with the same path and trailing arguments as the
      /// cursors; only the file name and the loader method differ.
      /// </summary>
      internal static Bitmap accept = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "accept.png", ResorcePath, "", false);
      internal static Bitmap add = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "add.png", ResorcePath, "", false);
      internal static Bitmap add_nod = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "add_nod.png", ResorcePath, "", false);
      /// <summary>
      /// None of these fields is readonly, so assigning to one anywhere replaces the shared
      /// instance for every later user.
      /// </summary>
      internal static Bitmap cancel = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "cancel.png", ResorcePath, "", false);
      internal static Bitmap click = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "click.png", ResorcePath, "", false);
      internal static Bitmap color_picker = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "color_picker.png", ResorcePath, "", false);
      /// <summary>
      /// Some images exist in two variants with a trailing digit, such as color_picker and
      /// color_picker1, and each variant is a separate field with its own file.
      /// </summary>
      internal static Bitmap color_picker1 = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "color_picker1.png", ResorcePath, "", false);
      internal static Bitmap edit = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "edit.png", ResorcePath, "", false);
      internal static Bitmap edit_group = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "edit_group.png", ResorcePath, "", false);
      internal static Bitmap erase = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "erase.png", ResorcePath, "", false);
      internal static Bitmap erase_nod = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "erase_nod.png", ResorcePath, "", false);
      internal static Bitmap external = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "external.png", ResorcePath, "", false);
      internal static Bitmap eye = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "eye.png", ResorcePath, "", false);
      internal static Bitmap find = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "find.png", ResorcePath, "", false);
      internal static Bitmap hand = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "hand.png", ResorcePath, "", false);
      internal static Bitmap layer_redraw = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "layer_redraw.png", ResorcePath, "", false);
      /// <summary>
      /// This field loads a .jpg through the same bitmap loader used for the .png files.
      /// </summary>
      internal static Bitmap Licval = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "Licval.jpg", ResorcePath, "", false);
      internal static Bitmap line_types = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "line_types.png", ResorcePath, "", false);

      /// <summary>
      /// openfile.ico is read with GetResourceBitmap, not GetResourceCursor, so it is held as a
      /// Bitmap like the .png images.
      /// </summary>
      internal static Bitmap openfile = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "openfile.ico", ResorcePath, "", false);
      internal static Bitmap page_attach = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "page_attach.png", ResorcePath, "", false);
      internal static Bitmap page_unload = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "page_unload.png", ResorcePath, "", false);
      /// <summary>
      /// Another .ico file held as a Bitmap, as with openfile above.
      /// </summary>
      internal static Bitmap PDFIcon = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "PDFIcon.ico", ResorcePath, "", false);
      internal static Bitmap penwidth = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "penwidth.png", ResorcePath, "", false);
      internal static Bitmap printer = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "printer.png", ResorcePath, "", false);
      internal static Bitmap Remove = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "Remove.png", ResorcePath, "", false);
      internal static Bitmap reset = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "reset.png", ResorcePath, "", false);

      /// <summary>
      /// select.ico is loaded as a Bitmap, while select1 further down comes from a .png.
      /// </summary>
      internal static Bitmap select = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select.ico", ResorcePath, "", false);
      internal static Bitmap select_all = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select_all.png", ResorcePath, "", false);
      internal static Bitmap select_all1 = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select_all1.png", ResorcePath, "", false);
      internal static Bitmap select_by_color = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select_by_color.png", ResorcePath, "", false);
      internal static Bitmap select_none = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select_none.png", ResorcePath, "", false);
      internal static Bitmap select_printer = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select_printer.png", ResorcePath, "", false);
      internal static Bitmap select_printer1 = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select_printer1.png", ResorcePath, "", false);
      internal static Bitmap select1 = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "select1.png", ResorcePath, "", false);
      /// <summary>
      /// The Snap fields form one group, each pointing to its own SnapXxx.png file.
      /// </summary>
      internal static Bitmap SnapApaInt = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapApaInt.png", ResorcePath, "", false);
      internal static Bitmap SnapCancel = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapCancel.png", ResorcePath, "", false);
      internal static Bitmap SnapCancel1 = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapCancel1.png", ResorcePath, "", false);
      internal static Bitmap SnapCen = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapCen.png", ResorcePath, "", false);
      internal static Bitmap SnapEnd = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapEnd.png", ResorcePath, "", false);
      internal static Bitmap SnapExtension = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapExtension.png", ResorcePath, "", false);
      internal static Bitmap SnapIns = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapIns.png", ResorcePath, "", false);
      internal static Bitmap SnapInt = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapInt.png", ResorcePath, "", false);
      internal static Bitmap SnapMid = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapMid.png", ResorcePath, "", false);
      /// <summary>
      /// Adding a new snap image means adding one more field in the same form, with its file name
      /// under the same ResorcePath.
      /// </summary>
      internal static Bitmap SnapNear = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapNear.png", ResorcePath, "", false);
      internal static Bitmap SnapNode = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapNode.png", ResorcePath, "", false);
      internal static Bitmap SnapPer = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapPer.png", ResorcePath, "", false);
      internal static Bitmap SnapQua = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapQua.png", ResorcePath, "", false);
      internal static Bitmap SnapTar = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapTar.png", ResorcePath, "", false);
      internal static Bitmap text_replace = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "text_replace.png", ResorcePath, "", false);
      internal static Bitmap zoom_layer = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "zoom_layer.png", ResorcePath, "", false);

      /// <summary>
      /// The logo is kept as a Stream, not a Bitmap. All users share this one object, so reading
      /// from it moves the position for everyone.
      /// </summary>
      internal static Stream logo = vdResourceManager.GetResourceStream(typeof(MiviTro.Professional.Resources.ResourcesEx), "logo.jpg", ResorcePath, "", false);
      
      
      /// <summary>
      /// These bitmaps follow the same pattern as the ones above and are created at the same time
      /// as the rest of the class.
      /// </summary>
      internal static Bitmap SnapGeoCen = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapGeoCen.png", ResorcePath, "", false);
        internal static Bitmap Inline = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "Inline.png", ResorcePath, "", false);
        internal static Bitmap Equal = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "Equal.png", ResorcePath, "", false);
        internal static Bitmap SnapTracking = vdResourceManager.GetResourceBitmap(typeof(MiviTro.Professional.Resources.ResourcesEx), "SnapTracking.png", ResorcePath, "", false);


    }
}

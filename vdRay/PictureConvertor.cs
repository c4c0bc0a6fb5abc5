/*
 * Converts between managed bitmaps, icon or cursor handles and OLE IPictureDisp objects through
 * oleaut32's OleCreatePictureIndirect. BitmapToIPictureDisp and IconHandleToIPictureDisp fill a
 * PICTDESCbmp descriptor and pass it to the imported function, which hands back a picture that
 * takes ownership of the handle. IPictureDispToBitmap and IPictureDispToCursor go the other way by
 * checking the picture's type and reading its handle. BitmapToPictureMarshaler wraps the bitmap
 * conversions as a custom marshaler, so an interop signature can take a Bitmap where native code
 * expects an IDispatch picture.
 */
namespace vdRay
{
    using System;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using System.Drawing;

/// <summary>
/// Tells the runtime to skip the unmanaged-code permission stack walk on each native call made from
/// this class.
/// </summary>
[System.Security.SuppressUnmanagedCodeSecurity]
    internal static class PictureConvertor
    {
        /// <summary>
        /// The GUID matters twice: the "as" casts in the conversion methods depend on it, and
        /// BitmapToIPictureDisp and IconHandleToIPictureDisp ask OleCreatePictureIndirect for it.
        /// Calls on this interface go through IDispatch.
        /// </summary>
        [ComImport]
        [Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB")]
        [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
        private interface IPictureDisp
        {
            IntPtr Handle
            {
                get;
            }
            IntPtr HPal
            {
                get;
            }
            short PictureType
            {
                get;
            }
            int Width
            {
                get;
            }
            int Height
            {
                get;
            }
            void Render(IntPtr hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc);
        }

        internal enum PICTYPE
        {
            PICTYPE_UNINITIALIZED = -1,
            PICTYPE_NONE = 0,
            PICTYPE_BITMAP = 1,
            PICTYPE_METAFILE = 2,
            PICTYPE_ICON = 3,
            PICTYPE_ENHMETAFILE = 4,
        }

        /// <summary>
        /// Sequential layout makes the marshaled form a size, a type and then the handle fields in
        /// declaration order. The same class serves bitmaps and icons, and for an icon only the
        /// first handle slot is filled.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        internal class PICTDESCbmp
        {
            //size of this structure
            internal int cbSizeOfStruct;
            internal int picType;
            //hbitmap Handle, may be icon/cursor handle
            internal IntPtr hbitmap;
            internal IntPtr hpalette;
            internal int unused;

            public PICTDESCbmp(IntPtr iconhandle)
            {
                // Taken from the marshaled size of this class, so it stays consistent if fields
                // are added or removed.
                this.cbSizeOfStruct = Marshal.SizeOf(typeof(PictureConvertor.PICTDESCbmp));
                this.picType = (int)PictureConvertor.PICTYPE.PICTYPE_ICON;
                this.hbitmap = System.IntPtr.Zero;
                this.hpalette = System.IntPtr.Zero;
                // For an icon the handle goes into the first handle slot, and the palette stays
                // zero.
                this.hbitmap = iconhandle;
            }

            public PICTDESCbmp(Bitmap bitmap)
            {
                this.cbSizeOfStruct = Marshal.SizeOf(typeof(PictureConvertor.PICTDESCbmp));
                this.picType = (int)PictureConvertor.PICTYPE.PICTYPE_BITMAP;
                this.hbitmap = System.IntPtr.Zero;
                this.hpalette = System.IntPtr.Zero;
                // GetHbitmap creates a new GDI bitmap handle. Because the create call passes fOwn
                // as true, the returned picture takes ownership of that handle.
                this.hbitmap = bitmap.GetHbitmap();
            }
        }

        internal class BitmapToPictureMarshaler : ICustomMarshaler
        {
            private const int NativeDataSize = 4;
            static ICustomMarshaler marshaler = new PictureConvertor.BitmapToPictureMarshaler();

            /// <summary>
            /// The runtime locates a custom marshaler through this static method. The cookie is
            /// ignored and every caller gets the one shared instance.
            /// </summary>
            public static ICustomMarshaler GetInstance(string cookie)
            {
                return marshaler;
            }

            public void CleanUpManagedData(object ManagedObj)
            {
                //do nothing
            }

            /// <summary>
            /// Releases the COM reference that GetIDispatchForObject added in
            /// MarshalManagedToNative.
            /// </summary>
            public void CleanUpNativeData(IntPtr pNativeData)
            {
                Marshal.Release(pNativeData);
            }

            public int GetNativeDataSize()
            {
                return NativeDataSize;
            }

            /// <summary>
            /// A null input or any object that is not a Bitmap is sent to native code as a null
            /// pointer.
            /// </summary>
            public IntPtr MarshalManagedToNative(object ManagedObj)
            {
                if (ManagedObj == null)
                    return IntPtr.Zero;
                if (ManagedObj is Bitmap)
                {
                    return Marshal.GetIDispatchForObject(PictureConvertor.BitmapToIPictureDisp(ManagedObj as Bitmap));
                }
                else
                    return IntPtr.Zero;
            }

            public object MarshalNativeToManaged(IntPtr pNativeData)
            {
                if (pNativeData.Equals(IntPtr.Zero))
                    return null;
                return PictureConvertor.IPictureDispToBitmap(Marshal.GetObjectForIUnknown(pNativeData));
            }
        }

        /// <summary>
        /// With PreserveSig false, a failing HRESULT is thrown as an exception and the out
        /// parameter becomes the return value. AsAny marshals the PICTDESCbmp instance by its field
        /// layout.
        /// </summary>
        [DllImport("oleaut32.dll", PreserveSig = false, EntryPoint = "OleCreatePictureIndirect")]
        static extern PictureConvertor.IPictureDisp OleCreateIPictureDispIndirect([MarshalAs(UnmanagedType.AsAny)]object pictdesc, ref Guid iid, bool fOwn);

        public static object BitmapToIPictureDisp(Bitmap bmp)
        {
            // A null bitmap yields null without any native call.
            if (bmp == null)
                return null;
            PictureConvertor.PICTDESCbmp picdesc;
            picdesc = new PictureConvertor.PICTDESCbmp(bmp);
            Guid guid = typeof(PictureConvertor.IPictureDisp).GUID;

            return PictureConvertor.OleCreateIPictureDispIndirect(picdesc, ref guid, true);
        }

        public static Bitmap IPictureDispToBitmap(object Picture)
        {
            PictureConvertor.IPictureDisp picture = Picture as PictureConvertor.IPictureDisp;
            if (picture == null)
                return null;
            // Only bitmap pictures (type 1) convert. An icon picture (type 3), for example,
            // returns null.
            if (picture.PictureType != (int)PictureConvertor.PICTYPE.PICTYPE_BITMAP)//not a bitmap
                return null;
            Bitmap bitmap = null;
            try
            {
                // Any exception from building the bitmap out of the handle and palette is
                // swallowed, and the method returns null.
                bitmap = Bitmap.FromHbitmap(picture.Handle, picture.HPal);
            }
            catch
            {
                return null;
            }
            return bitmap;
        }

        /// <summary>
        /// There is no argument check. If creation fails, the exception is caught and the method
        /// returns null.
        /// </summary>
        public static object IconHandleToIPictureDisp(IntPtr iconhandle)
        {

            PictureConvertor.PICTDESCbmp picdesc;
            picdesc = new PictureConvertor.PICTDESCbmp(iconhandle);
            Guid guid = typeof(PictureConvertor.IPictureDisp).GUID;

            try
            {
                return PictureConvertor.OleCreateIPictureDispIndirect(picdesc, ref guid, true);
            }
            catch
            {
                return null;
            }
        }
        public static Cursor IPictureDispToCursor(object Picture)
        {
            PictureConvertor.IPictureDisp picture = Picture as PictureConvertor.IPictureDisp;
            if (picture == null)
                return null;
            // Only pictures of type PICTYPE_ICON are accepted. Any other type returns null.
            if (picture.PictureType != (int)PictureConvertor.PICTYPE.PICTYPE_ICON)//not an icon
                return null;
            Cursor icon = null;
            try
            {
                icon = new Cursor(picture.Handle);
                // The first Cursor only wraps the picture's handle. CopyHandle makes a separate
                // copy, so the returned Cursor holds its own handle rather than the one the
                // picture owns.
                icon = new Cursor(icon.CopyHandle());
            }
            catch
            {
                return null;
            }
            return icon;
        }
    }

}

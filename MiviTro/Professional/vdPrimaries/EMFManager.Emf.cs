using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using MiviTro.WinMessages;
using WinGdi = MiviTro.Render.GDIDraw.GDI;

namespace MiviTro.Professional.vdPrimaries
{
    // The metafile import under Mono: user32/gdi32 are not there, and libgdiplus neither enumerates nor plays
    // metafile records. The records are read from the metafile's own bytes and handed to the same parser.
    internal partial class EMFManager
    {
        // The bytes each loaded metafile came from, kept under Mono only (GDI+ gives them back on Windows).
        static readonly ConditionalWeakTable<Image, byte[]> mRecordBytes = new ConditionalWeakTable<Image, byte[]>();

        internal static void KeepRecords(Image image, MemoryStream source)
        {
            if (image is Metafile && GDI.IsMono)
                mRecordBytes.Add(image, source.ToArray());
        }

        // Hands each record (type, size of its data, its data after the 8-byte EMR head) to the parser, as EnumerateMetafile does.
        static void EnumerateRecords(Graphics gr, EMF2VDF emf2vdf, Rectangle bounds)
        {
            if (!GDI.IsMono)
            {
                gr.EnumerateMetafile(emf2vdf.Emf, bounds, emf2vdf.MetaHeader_Bounds, GraphicsUnit.Pixel, new Graphics.EnumerateMetafileProc(emf2vdf.Parse), IntPtr.Zero);
                return;
            }
            byte[] bytes;
            if (!mRecordBytes.TryGetValue(emf2vdf.Emf, out bytes))
                throw new NotSupportedException("The records of this metafile are not at hand under Mono.");
            GCHandle pin = GCHandle.Alloc(bytes, GCHandleType.Pinned);
            try
            {
                IntPtr start = pin.AddrOfPinnedObject();
                for (int at = 0; at + 8 <= bytes.Length;)
                {
                    int type = BitConverter.ToInt32(bytes, at), size = BitConverter.ToInt32(bytes, at + 4);
                    if (size < 8 || at + size > bytes.Length) break;
                    if (!emf2vdf.Parse((EmfPlusRecordType)type, 0, size - 8, new IntPtr(start.ToInt64() + at + 8), null)) break;
                    if (type == (int)EmfPlusRecordType.EmfEof) break;
                    at += size;
                }
            }
            finally
            {
                pin.Free();
            }
        }

        // The DC calls of the importer: gdi32/user32 on Windows. Under Mono the DC holds no pen, brush, font,
        // transform or path, so the figures come in with the defaults (SetDefaults) and paths are not filled in.
        static class GDI
        {
            internal static bool IsMono { get { return Kernel32.IsMonoVM; } }
            static readonly IntPtr MonoDC = new IntPtr(1);

            internal static IntPtr GetDC(IntPtr hwnd) { return IsMono ? MonoDC : WinGdi.GetDC(hwnd); }
            internal static bool ReleaseDC(IntPtr hwnd, IntPtr hdc) { return IsMono || WinGdi.ReleaseDC(hwnd, hdc); }
            internal static IntPtr CreateCompatibleDC(IntPtr hdc) { return IsMono ? MonoDC : WinGdi.CreateCompatibleDC(hdc); }
            internal static int DeleteDC(IntPtr hdc) { return IsMono ? 1 : WinGdi.DeleteDC(hdc); }
            internal static IntPtr GetCurrentObject(IntPtr hdc, ObjectType type) { return IsMono ? IntPtr.Zero : WinGdi.GetCurrentObject(hdc, type); }
            internal static int GetObject(IntPtr obj, int size, IntPtr buffer) { return IsMono ? 0 : WinGdi.GetObject(obj, size, buffer); }
            internal static bool GetWorldTransform(IntPtr hdc, out WinGdi.XFORM xform)
            {
                xform = new WinGdi.XFORM();
                return !IsMono && WinGdi.GetWorldTransform(hdc, out xform);
            }
            internal static int GetPath(IntPtr hdc, POINT[] points, byte[] types, int size) { return IsMono ? 0 : WinGdi.GetPath(hdc, points, types, size); }
            internal static uint GetTextColor(IntPtr hdc) { return IsMono ? CLR_INVALID : WinGdi.GetTextColor(hdc); }
            internal static int GetTextAlign(IntPtr hdc) { return IsMono ? 0 : WinGdi.GetTextAlign(hdc); }
            internal static WinGdi.ARCDIRECTION GetArcDirection(IntPtr hdc) { return IsMono ? WinGdi.ARCDIRECTION.AD_COUNTERCLOCKWISE : WinGdi.GetArcDirection(hdc); }
            internal static int IMAGE_STRIDE_WIDTH(int imageWidth, int bitcount) { return WinGdi.IMAGE_STRIDE_WIDTH(imageWidth, bitcount); }
        }
    }
}

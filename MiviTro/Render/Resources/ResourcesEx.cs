namespace MiviTro.Render.Resources
{
    using System;
    using System.IO;
    using System.Windows.Forms;

    /// <summary>The resources of the render: the invisible cursor and the built-in SHX text font.</summary>
    internal static class ResourcesEx
    {
        static Cursor mNullCursor;
        /// <summary>A cursor with no visible pixel (a 32x32 cursor file whose mask is all transparent).</summary>
        public static Cursor NullCursor
        {
            get
            {
                if (mNullCursor == null)
                {
                    try { mNullCursor = new Cursor(new MemoryStream(BlankCursorFile())); }
                    catch { mNullCursor = Cursors.Default; }
                }
                return mNullCursor;
            }
        }
        static byte[] BlankCursorFile()
        {
            const int size = 32;
            int xorBytes = size * size / 8, andBytes = size * size / 8;
            int bmpSize = 40 + 8 + xorBytes + andBytes;
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            // ICONDIR: reserved, type 2 (cursor), one image
            w.Write((short)0); w.Write((short)2); w.Write((short)1);
            // ICONDIRENTRY: size, colours, reserved, hotspot, bytes, offset
            w.Write((byte)size); w.Write((byte)size); w.Write((byte)2); w.Write((byte)0);
            w.Write((short)0); w.Write((short)0); w.Write(bmpSize); w.Write(22);
            // BITMAPINFOHEADER (height doubled for the two masks), 1 bit per pixel
            w.Write(40); w.Write(size); w.Write(size * 2); w.Write((short)1); w.Write((short)1);
            w.Write(0); w.Write(xorBytes + andBytes); w.Write(0); w.Write(0); w.Write(2); w.Write(0);
            // palette: black, white
            w.Write(0); w.Write(0x00FFFFFF);
            w.Write(new byte[xorBytes]);
            byte[] and = new byte[andBytes];
            for (int i = 0; i < and.Length; i++) and[i] = 0xFF;
            w.Write(and);
            w.Flush();
            return ms.ToArray();
        }
        /// <summary>
        /// The built-in SHX text font. The font file is not part of the sources, so the stream is
        /// empty; styles that name an SHX font find it on disk or draw with a TrueType font.
        /// </summary>
        public static Stream Txt
        {
            get { return new MemoryStream(new byte[0]); }
        }
    }
}

/*
 * Wraps one GDI+ Image so the renders can load, draw, convert and save it. Every SelectImage path
 * first disposes the previous image, then fills the single mImage field from a file, a byte buffer
 * or an Image object, and sets IsThrowOnError when a load yields nothing. The Draw members paint
 * that image with the interpolation mode, the transparency colour and the alpha held on the
 * object. The static members map file extensions to formats, turn images and packed DIB bytes into
 * byte arrays, apply pixel effects and give a 256-colour table. The palette and rotation members
 * change the bound image in place.
 */
namespace MiviTro.Render
{
    using System;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Drawing.Imaging;
    using System.IO;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;

    /// <summary>Raster formats an image can be saved in; UNDEFINED keeps the format of the file name.</summary>
    public enum RasterImageType
    {
        /// <summary>
        /// UNDEFINED makes Save take the format from the extension; ToImageFormat also turns
        /// UNDEFINED into PNG.
        /// </summary>
        UNDEFINED = 0,
        BMP = 1,
        JPG = 2,
        PNG = 3,
        GIF = 4,
        TIF = 5,
        EMF = 6,
        WMF = 7,
    }

    /// <summary>Rotation and flip applied to an image definition (the values of RotateFlipType).</summary>
    public enum vdRotateFlipTypeEnum
    {
        /// <summary>
        /// Names that share a value describe the same transform, and the numbers equal those of
        /// System.Drawing.RotateFlipType, so ApplyRotationFlip casts them straight across.
        /// </summary>
        RotateNoneFlipNone = 0,
        Rotate180FlipXY = 0,
        Rotate90FlipNone = 1,
        Rotate270FlipXY = 1,
        Rotate180FlipNone = 2,
        RotateNoneFlipXY = 2,
        Rotate270FlipNone = 3,
        Rotate90FlipXY = 3,
        RotateNoneFlipX = 4,
        Rotate180FlipY = 4,
        Rotate90FlipX = 5,
        Rotate270FlipY = 5,
        Rotate180FlipX = 6,
        RotateNoneFlipY = 6,
        Rotate270FlipX = 7,
        Rotate90FlipY = 7,
    }

    /// <summary>
    /// A raster (or metafile) image bound to the renders: loaded from a file or from bytes,
    /// drawn with GDI+ and saved or read back as bytes.
    /// </summary>
    [ComVisible(false)]
    public partial class ImageBind : BaseObject, IImageBind
    {
        public const string classname = "ImageBind";
        /// <summary>
        /// GdiInterpolation maps each value to the GDI+ mode of the same name; Default leaves the
        /// GDI+ default.
        /// </summary>
        public enum ImageInterpolationMode
        {
            Default = 0,
            NearestNeighbor = 1,
            Bilinear = 2,
            HighQualityBicubic = 3,
        }
        /// <summary>Called by SelectImage for a file GDI+ cannot read (a PDF page, say); returns the image or null.</summary>
        public delegate object SelectImageEventHandler(string filename);
        /// <summary>
        /// Only SelectImage(string) raises it, and only when the file is missing or could not be
        /// read; a return value that is not an Image is ignored.
        /// </summary>
        public event SelectImageEventHandler OnSelectImage;

        /// <summary>
        /// Shared by all instances and raised with Interlocked.Increment, so ids are distinct
        /// across threads and start at 1.
        /// </summary>
        static int mNextId;
        readonly int mId;
        Image mImage;
        Color mTransparency = Color.Empty;
        ImageInterpolationMode mInterpolationMode = ImageInterpolationMode.Default;
        /// <summary>
        /// Kept apart from the image so that a frame chosen before a load can be applied by
        /// SelectImage afterwards; Dispose does not reset it.
        /// </summary>
        int mActiveFrame;
        bool mIsThrowOnError;
        string mFileName;

        public ImageBind()
        {
            mId = System.Threading.Interlocked.Increment(ref mNextId);
        }
        /// <summary>A number that tells the binds apart.</summary>
        public int Id { get { return mId; } }
        public Image Image { get { return mImage; } }
        public string FileName { get { return mFileName; } }
        public Color Transparency { get { return mTransparency; } set { mTransparency = value; } }
        public ImageInterpolationMode InterpolationMode { get { return mInterpolationMode; } set { mInterpolationMode = value; } }
        /// <summary>True after a failed load, so the owner does not try again.</summary>
        public bool IsThrowOnError { get { return mIsThrowOnError; } }
        public int Width { get { return mImage == null ? 0 : mImage.Width; } }
        public int Height { get { return mImage == null ? 0 : mImage.Height; } }
        public bool IsEMF { get { return mImage is Metafile; } }
        public bool IsValid() { return mImage != null && mImage.Width > 0 && mImage.Height > 0; }
        public ColorPalette Palette { get { return mImage == null ? null : mImage.Palette; } }
        /// <summary>
        /// An empty array rather than null when no image is bound.
        /// </summary>
        public PropertyItem[] PropertyItems { get { return mImage == null ? new PropertyItem[0] : mImage.PropertyItems; } }
        public int FrameCount
        {
            get
            {
                if (mImage == null) return 0;
                // GetFrameCount throws for images without a page dimension, such as metafiles;
                // those count as one frame.
                try { return mImage.GetFrameCount(FrameDimension.Page); } catch { return 1; }
            }
        }
        public int ActiveFrame
        {
            get { return mActiveFrame; }
            set
            {
                // The value is stored even when it is out of range, but only a frame in
                // 0..FrameCount-1 is selected; failures from SelectActiveFrame are swallowed.
                mActiveFrame = value;
                if (mImage == null) return;
                try
                {
                    if (value >= 0 && value < FrameCount) mImage.SelectActiveFrame(FrameDimension.Page, value);
                }
                catch { }
            }
        }

        #region Select
        /// <summary>Loads the image of the file; an empty name or null releases the image.</summary>
        public void SelectImage(string filename)
        {
            // The name is stored before the empty check, so SelectImage(null) both releases the
            // image and clears FileName.
            Dispose();
            mFileName = filename;
            if (string.IsNullOrEmpty(filename)) return;
            try
            {
                if (File.Exists(filename))
                {
                    // FileShare.ReadWrite lets the file stay open for reading and writing by
                    // others while it is read.
                    using (FileStream fs = new FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    {
                        // The file is copied into memory so the file handle can be closed at once.
                        // The stream is deliberately not disposed, because GDI+ reads from it for
                        // as long as the image lives.
                        MemoryStream ms = new MemoryStream();
                        fs.CopyTo(ms);
                        ms.Position = 0;
                        mImage = Image.FromStream(ms);
                        MiviTro.Professional.vdPrimaries.EMFManager.KeepRecords(mImage, ms);
                    }
                }
            }
            catch
            {
                mImage = null;
            }
            if (mImage == null && OnSelectImage != null)
            {
                object ret = OnSelectImage(filename);
                if (ret is Image) mImage = (Image)ret;
            }
            // A missing file counts as a failed load too. Re-applying ActiveFrame selects the
            // stored frame on the newly loaded image.
            mIsThrowOnError = mImage == null;
            if (mImage != null && mActiveFrame > 0) ActiveFrame = mActiveFrame;
        }
        /// <summary>Loads the image of the bytes (byte[] or ByteArray), takes the Image itself, or releases the image (null).</summary>
        public void SelectImage(object source)
        {
            // A null source is sent to the string overload, which releases the image and clears
            // FileName. The other paths leave FileName unchanged, and an unknown type only
            // releases the image.
            if (source == null || source is string) { SelectImage((string)source); return; }
            if (source is ByteArray) { SelectImageBytes(((ByteArray)source).ToByteArray()); return; }
            if (source is byte[]) { SelectImageBytes((byte[])source); return; }
            if (source is Image) { SelectImageObject((Image)source); return; }
            Dispose();
        }
        void SelectImageBytes(byte[] bytes)
        {
            Dispose();
            // Empty or null bytes release the image without setting IsThrowOnError, because
            // Dispose has cleared it.
            if (bytes == null || bytes.Length == 0) return;
            try
            {
                // The stream stays open for the image's lifetime. KeepRecords is handed its own
                // separate stream over the same bytes.
                mImage = Image.FromStream(new MemoryStream(bytes));
                MiviTro.Professional.vdPrimaries.EMFManager.KeepRecords(mImage, new MemoryStream(bytes));
            }
            catch
            {
                mImage = null;
            }
            mIsThrowOnError = mImage == null;
        }
        void SelectImageObject(Image image)
        {
            Dispose();
            mImage = image;
            // The bind takes ownership of the image: a later Select or Dispose disposes it.
            mIsThrowOnError = false;
        }
        /// <summary>Releases the bound image.</summary>
        public override void Dispose()
        {
            if (mImage != null) mImage.Dispose();
            mImage = null;
            mIsThrowOnError = false;
        }
        /// <summary>Nothing is cached for other renders; kept for the owners that call it.</summary>
        public void UpdateBinds(bool isDisposing)
        {
        }
        #endregion

        #region Draw
        InterpolationMode GdiInterpolation
        {
            get
            {
                switch (mInterpolationMode)
                {
                    case ImageInterpolationMode.NearestNeighbor: return System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                    case ImageInterpolationMode.Bilinear: return System.Drawing.Drawing2D.InterpolationMode.Bilinear;
                    case ImageInterpolationMode.HighQualityBicubic: return System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                    default: return System.Drawing.Drawing2D.InterpolationMode.Default;
                }
            }
        }
        ImageAttributes CreateAttributes(byte alpha)
        {
            ImageAttributes at = new ImageAttributes();
            // Low and high keys are the same, so only pixels of exactly this colour become
            // transparent.
            if (mTransparency != Color.Empty) at.SetColorKey(mTransparency, mTransparency);
            if (alpha != 255)
            {
                ColorMatrix cm = new ColorMatrix();
                // Matrix33 scales the alpha channel; for example, alpha 128 gives 128/255, about
                // 0.502. The attributes are skipped for 255, which leaves the image opaque.
                cm.Matrix33 = alpha / 255f;
                at.SetColorMatrix(cm);
            }
            return at;
        }
        public void DrawImage(Graphics g, int x, int y)
        {
            if (g == null || !IsValid()) return;
            g.DrawImage(mImage, x, y, mImage.Width, mImage.Height);
        }
        public void DrawImage(Graphics g, Rectangle dest, Rectangle src, byte alpha)
        {
            if (g == null || !IsValid()) return;
            // The caller's interpolation mode is saved and restored after the draw, so the
            // Graphics is left as it was passed in.
            InterpolationMode old = g.InterpolationMode;
            g.InterpolationMode = GdiInterpolation;
            using (ImageAttributes at = CreateAttributes(alpha))
                g.DrawImage(mImage, dest, src.X, src.Y, src.Width, src.Height, GraphicsUnit.Pixel, at);
            g.InterpolationMode = old;
        }
        /// <summary>Draws the image into the parallelogram given by its upper-left, upper-right and lower-left corners.</summary>
        public void DrawImage(Graphics g, PointF[] destParallelogram, byte alpha)
        {
            if (g == null || !IsValid() || destParallelogram == null || destParallelogram.Length < 3) return;
            InterpolationMode old = g.InterpolationMode;
            g.InterpolationMode = GdiInterpolation;
            using (ImageAttributes at = CreateAttributes(alpha))
                g.DrawImage(mImage, destParallelogram, new RectangleF(0, 0, mImage.Width, mImage.Height), GraphicsUnit.Pixel, at);
            g.InterpolationMode = old;
        }
        /// <summary>The part of the image inside the rectangle (the whole image for an empty one) and its aspect.</summary>
        public Bitmap GetBitmap(vdRectangle sourceRectangle, out double aspect)
        {
            aspect = 1.0;
            if (!IsValid()) return null;
            Rectangle src = new Rectangle(0, 0, Width, Height);
            // The doubles are truncated to ints. For example, a 100x50 image with the rectangle
            // (80,10,40,20) is clipped to (80,10,20,20), which gives aspect 1.0; with no rectangle
            // the whole image gives aspect 2.0.
            if (sourceRectangle != null && sourceRectangle.Width > 0 && sourceRectangle.Height > 0)
                src = Rectangle.Intersect(src, new Rectangle((int)sourceRectangle.Left, (int)sourceRectangle.Top, (int)sourceRectangle.Width, (int)sourceRectangle.Height));
            // A rectangle lying wholly outside the image intersects to empty, so the result is
            // null and aspect stays 1.0.
            if (src.Width <= 0 || src.Height <= 0) return null;
            aspect = (double)src.Width / (double)src.Height;
            Bitmap bmp = new Bitmap(src.Width, src.Height, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(bmp))
                DrawImage(g, new Rectangle(0, 0, src.Width, src.Height), src, 255);
            return bmp;
        }
        public IntPtr GetHbitmap()
        {
            // A Metafile is not a Bitmap, so it gives IntPtr.Zero. The caller owns the returned
            // GDI handle and must free it.
            Bitmap b = mImage as Bitmap;
            if (b == null) return IntPtr.Zero;
            try { return b.GetHbitmap(); } catch { return IntPtr.Zero; }
        }
        #endregion

        #region Save and bytes
        /// <summary>The image format of the file name's extension, or null.</summary>
        public static ImageFormat RasterType(string filename)
        {
            RasterImageType t = RasterImageTypeOf(filename);
            return t == RasterImageType.UNDEFINED ? null : ToImageFormat(t);
        }
        static RasterImageType RasterImageTypeOf(string filename)
        {
            // A null name becomes an empty extension. The match ignores case, so ".JPEG" gives
            // JPG.
            switch ((Path.GetExtension(filename ?? "") ?? "").ToLowerInvariant())
            {
                case ".bmp": return RasterImageType.BMP;
                case ".jpg": case ".jpeg": return RasterImageType.JPG;
                case ".png": return RasterImageType.PNG;
                case ".gif": return RasterImageType.GIF;
                case ".tif": case ".tiff": return RasterImageType.TIF;
                case ".emf": return RasterImageType.EMF;
                case ".wmf": return RasterImageType.WMF;
                default: return RasterImageType.UNDEFINED;
            }
        }
        static ImageFormat ToImageFormat(RasterImageType type)
        {
            switch (type)
            {
                case RasterImageType.BMP: return ImageFormat.Bmp;
                case RasterImageType.JPG: return ImageFormat.Jpeg;
                case RasterImageType.GIF: return ImageFormat.Gif;
                case RasterImageType.TIF: return ImageFormat.Tiff;
                case RasterImageType.EMF: return ImageFormat.Emf;
                case RasterImageType.WMF: return ImageFormat.Wmf;
                // PNG and every unlisted value, UNDEFINED included, give PNG.
                default: return ImageFormat.Png;
            }
        }
        public void Save(string pathname)
        {
            Save(pathname, RasterImageType.UNDEFINED);
        }
        /// <summary>Saves the image; UNDEFINED takes the format from the extension of the name.</summary>
        public void Save(string pathname, RasterImageType RasterFormat)
        {
            if (!IsValid() || string.IsNullOrEmpty(pathname)) return;
            if (RasterFormat == RasterImageType.UNDEFINED) RasterFormat = RasterImageTypeOf(pathname);
            ImageFormat fmt = ToImageFormat(RasterFormat);
            // GDI+ has no metafile encoders, so EMF and WMF requests are written as PNG. Copying
            // into a new Bitmap also rasterises a metafile source.
            if (fmt.Equals(ImageFormat.Emf) || fmt.Equals(ImageFormat.Wmf)) fmt = ImageFormat.Png;
            using (Bitmap b = new Bitmap(mImage))
                b.Save(pathname, fmt);
        }
        public static ImageCodecInfo GetEncoderInfo(string mimeType)
        {
            foreach (ImageCodecInfo ici in ImageCodecInfo.GetImageEncoders())
                if (ici.MimeType == mimeType) return ici;
            return null;
        }
        /// <summary>The bytes of the image in the format (its own raw format when null, else PNG).</summary>
        public static byte[] GetImageBytes(Image image, ImageFormat format)
        {
            if (image == null) return new byte[0];
            using (MemoryStream ms = new MemoryStream())
            {
                ImageFormat f = format ?? image.RawFormat;
                // An in-memory bitmap's raw format and the metafile formats cannot be encoded, so
                // they fall back to PNG.
                if (f == null || f.Equals(ImageFormat.MemoryBmp) || f.Equals(ImageFormat.Emf) || f.Equals(ImageFormat.Wmf)) f = ImageFormat.Png;
                try
                {
                    image.Save(ms, f);
                }
                catch
                {
                    // Drops any partial output from the failed save before writing a PNG of a
                    // bitmap copy.
                    ms.SetLength(0);
                    using (Bitmap b = new Bitmap(image)) b.Save(ms, ImageFormat.Png);
                }
                return ms.ToArray();
            }
        }
        public byte[] GetImageBytes()
        {
            return GetImageBytes(true);
        }
        /// <summary>The bytes of the bound image; with keepFormat its own format, else PNG.</summary>
        public byte[] GetImageBytes(bool keepFormat)
        {
            return GetImageBytes(mImage, keepFormat ? null : ImageFormat.Png);
        }
        /// <summary>Turns the bytes of a device independent bitmap (header and bits) into PNG bytes.</summary>
        public static byte[] DibBytesToImageBytes(byte[] dib)
        {
            // Forty bytes is the size of a BITMAPINFOHEADER. The fields are read at their offsets
            // in that header: size at 0, bit count at 14, compression at 16, colours used at 32.
            if (dib == null || dib.Length < 40) return new byte[0];
            int headerSize = BitConverter.ToInt32(dib, 0);
            int bitCount = BitConverter.ToInt16(dib, 14);
            int clrUsed = BitConverter.ToInt32(dib, 32);
            // Images of up to 8 bits carry a colour table of 4-byte entries, with 2^bitCount
            // entries when colours used is 0. For 8 bits that is 1024 bytes, so offBits = 14 + 40
            // + 1024 = 1078.
            int paletteSize = (bitCount <= 8 ? (clrUsed == 0 ? 1 << bitCount : clrUsed) : 0) * 4;
            int compression = BitConverter.ToInt32(dib, 16);
            // Compression 3 is BI_BITFIELDS, which with a 40-byte header is followed by three
            // 4-byte colour masks.
            if (compression == 3 && headerSize == 40) paletteSize += 12;
            int offBits = 14 + headerSize + paletteSize;
            // Puts the 14-byte BMP file header in front of the DIB: the "BM" signature, the total
            // file size at offset 2 and the pixel-data offset at 10, with the reserved bytes left
            // zero.
            byte[] file = new byte[14 + dib.Length];
            file[0] = (byte)'B'; file[1] = (byte)'M';
            BitConverter.GetBytes(file.Length).CopyTo(file, 2);
            BitConverter.GetBytes(offBits).CopyTo(file, 10);
            Array.Copy(dib, 0, file, 14, dib.Length);
            try
            {
                using (Image img = Image.FromStream(new MemoryStream(file)))
                    return GetImageBytes(img, ImageFormat.Png);
            }
            catch
            {
                return new byte[0];
            }
        }
        /// <summary>
        /// Changes the bitmap in place: grey scale, sepia, invert, brightness and contrast
        /// (-100..100), colour levels (0..255, 255 keeps) and gamma of each channel. The bytes
        /// are the PNG bytes of the result. False when there is no bitmap.
        /// </summary>
        public static bool ApplyEffects(Bitmap bmp, bool Grayscale, bool Sepia, bool Invert, int brightness, int contrast, int ColorsRed, int ColorsGreen, int ColorsBlue, double GammaRed, double GammaGreen, double GammaBlue, out byte[] bytes)
        {
            bytes = null;
            if (bmp == null) return false;
            // Brightness is clamped to -100..100 and mapped onto ±255; for example, 50 adds 127.5
            // to each channel.
            double b = Math.Max(-100, Math.Min(100, brightness)) / 100.0 * 255.0;
            // The contrast factor is squared. For example, 50 gives 1.5² = 2.25, 0 gives 1, and
            // -100 gives 0, which flattens every channel to mid-grey (127).
            double c = (100.0 + Math.Max(-100, Math.Min(100, contrast))) / 100.0;
            c *= c;
            // A gamma of zero or less is treated as 1, which skips the gamma step for that
            // channel.
            double[] gamma = { GammaRed <= 0 ? 1 : GammaRed, GammaGreen <= 0 ? 1 : GammaGreen, GammaBlue <= 0 ? 1 : GammaBlue };
            int[] level = { ColorsRed, ColorsGreen, ColorsBlue };
            for (int y = 0; y < bmp.Height; y++)
            {
                for (int x = 0; x < bmp.Width; x++)
                {
                    Color px = bmp.GetPixel(x, y);
                    double[] ch = { px.R, px.G, px.B };
                    if (Grayscale)
                    {
                        // Greyscale runs before sepia, so with both set, sepia tints the grey.
                        // Sepia sums can exceed 255 and are clamped later in the channel loop.
                        double gr = ch[0] * 0.299 + ch[1] * 0.587 + ch[2] * 0.114;
                        ch[0] = ch[1] = ch[2] = gr;
                    }
                    if (Sepia)
                    {
                        double r = ch[0] * 0.393 + ch[1] * 0.769 + ch[2] * 0.189;
                        double g = ch[0] * 0.349 + ch[1] * 0.686 + ch[2] * 0.168;
                        double bl = ch[0] * 0.272 + ch[1] * 0.534 + ch[2] * 0.131;
                        ch[0] = r; ch[1] = g; ch[2] = bl;
                    }
                    for (int i = 0; i < 3; i++)
                    {
                        double v = ch[i];
                        if (Invert) v = 255.0 - v;
                        v += b;
                        // The contrast stretches values about mid-grey (127.5), and is applied
                        // after inversion and brightness.
                        v = ((v / 255.0 - 0.5) * c + 0.5) * 255.0;
                        // A level in 0..254 scales the channel down, and 255 or any value outside
                        // that range leaves it as is. For example, level 128 turns 200 into about
                        // 100.4.
                        if (level[i] >= 0 && level[i] < 255) v = v * level[i] / 255.0;
                        v = Math.Max(0, Math.Min(255, v));
                        // Runs on the clamped value. For example, v = 64 with gamma 2 gives
                        // 255·√(64/255), about 127.7.
                        if (gamma[i] != 1.0) v = 255.0 * Math.Pow(v / 255.0, 1.0 / gamma[i]);
                        ch[i] = Math.Max(0, Math.Min(255, v));
                    }
                    // Alpha is kept. The channels are truncated, not rounded, to ints.
                    bmp.SetPixel(x, y, Color.FromArgb(px.A, (int)ch[0], (int)ch[1], (int)ch[2]));
                }
            }
            bytes = GetImageBytes(bmp, ImageFormat.Png);
            return true;
        }
        /// <summary>The colours of the palette of an indexed image (empty for a true-colour one).</summary>
        public Color[] GetPaletteColor()
        {
            if (!IsValid() || (mImage.PixelFormat & PixelFormat.Indexed) == 0) return new Color[0];
            // Entries of the palette copy returned by GDI+, in palette index order.
            return mImage.Palette.Entries;
        }
        /// <summary>Rotates and flips the bound image.</summary>
        public void ApplyRotationFlip(vdRotateFlipTypeEnum type)
        {
            // RotateNoneFlipNone shares its value with Rotate180FlipXY, and both leave the image
            // unchanged, so both return early.
            if (!IsValid() || type == vdRotateFlipTypeEnum.RotateNoneFlipNone) return;
            mImage.RotateFlip((RotateFlipType)(int)type);
        }
        /// <summary>Gives an indexed image the colours; with convertToNearestColor a true-colour image is reduced to them.</summary>
        public bool SetPaletteColors(Color[] colors, bool convertToNearestColor)
        {
            if (!IsValid() || colors == null || colors.Length == 0) return false;
            if ((mImage.PixelFormat & PixelFormat.Indexed) != 0)
            {
                // GDI+ returns a copy of the palette, so the edited copy must be assigned back for
                // the change to take effect. Only the first min(palette, colors) entries change;
                // for example, 16 colours on a 256-entry palette replace entries 0–15.
                ColorPalette pal = mImage.Palette;
                int n = Math.Min(pal.Entries.Length, colors.Length);
                for (int i = 0; i < n; i++) pal.Entries[i] = colors[i];
                mImage.Palette = pal;
                return true;
            }
            if (!convertToNearestColor) return false;
            Bitmap bmp = new Bitmap(mImage);
            for (int y = 0; y < bmp.Height; y++)
                for (int x = 0; x < bmp.Width; x++)
                {
                    Color px = bmp.GetPixel(x, y);
                    // Picks the colour with the smallest vdRender.ColorDistance; because the
                    // comparison is strict, a tie keeps the earlier colour in the array.
                    Color best = colors[0];
                    double bd = double.MaxValue;
                    foreach (Color cc in colors)
                    {
                        double d = vdRender.ColorDistance(px, cc);
                        if (d < bd) { bd = d; best = cc; }
                    }
                    bmp.SetPixel(x, y, Color.FromArgb(px.A, best));
                }
            // Goes through the object overload, which disposes the old image and takes ownership
            // of the new bitmap while keeping FileName.
            SelectImage(bmp);
            return true;
        }
        #endregion

        /// <summary>Palettes used to reduce images.</summary>
        public static class ImagePalette
        {
            /// <summary>
            /// The colour index table of DXF colour numbers: 0 the background, 1 red, 2 yellow, 3 green, 4 cyan,
            /// 5 blue, 6 magenta, 7 the foreground (white; the palette turns it black on a light background),
            /// 8-9 greys, 10-249 the hues in steps of 15 degrees (five shades each, full and pale), 250-255 greys.
            /// </summary>
            public static Color[] Default256ColorPallete()
            {
                int[] rgb = {
                0x000000, 0xFF0000, 0xFFFF00, 0x00FF00, 0x00FFFF, 0x0000FF, 0xFF00FF, 0xFFFFFF, 0x414141, 0x808080, 0xFF0000, 0xFFAAAA, 0xBD0000, 0xBD7E7E, 0x810000, 0x815656,
                0x680000, 0x684545, 0x4F0000, 0x4F3535, 0xFF3F00, 0xFFBFAA, 0xBD2E00, 0xBD8D7E, 0x811F00, 0x816056, 0x681900, 0x684E45, 0x4F1300, 0x4F3B35, 0xFF7F00, 0xFFD4AA,
                0xBD5E00, 0xBD9D7E, 0x814000, 0x816B56, 0x683400, 0x685645, 0x4F2700, 0x4F4235, 0xFFBF00, 0xFFEAAA, 0xBD8D00, 0xBDAD7E, 0x816000, 0x817656, 0x684E00, 0x685F45,
                0x4F3B00, 0x4F4935, 0xFFFF00, 0xFFFFAA, 0xBDBD00, 0xBDBD7E, 0x818100, 0x818156, 0x686800, 0x686845, 0x4F4F00, 0x4F4F35, 0xBFFF00, 0xEAFFAA, 0x8DBD00, 0xADBD7E,
                0x608100, 0x768156, 0x4E6800, 0x5F6845, 0x3B4F00, 0x494F35, 0x7FFF00, 0xD4FFAA, 0x5EBD00, 0x9DBD7E, 0x408100, 0x6B8156, 0x346800, 0x566845, 0x274F00, 0x424F35,
                0x3FFF00, 0xBFFFAA, 0x2EBD00, 0x8DBD7E, 0x1F8100, 0x608156, 0x196800, 0x4E6845, 0x134F00, 0x3B4F35, 0x00FF00, 0xAAFFAA, 0x00BD00, 0x7EBD7E, 0x008100, 0x568156,
                0x006800, 0x456845, 0x004F00, 0x354F35, 0x00FF3F, 0xAAFFBF, 0x00BD2E, 0x7EBD8D, 0x00811F, 0x568160, 0x006819, 0x45684E, 0x004F13, 0x354F3B, 0x00FF7F, 0xAAFFD4,
                0x00BD5E, 0x7EBD9D, 0x008140, 0x56816B, 0x006834, 0x456856, 0x004F27, 0x354F42, 0x00FFBF, 0xAAFFEA, 0x00BD8D, 0x7EBDAD, 0x008160, 0x568176, 0x00684E, 0x45685F,
                0x004F3B, 0x354F49, 0x00FFFF, 0xAAFFFF, 0x00BDBD, 0x7EBDBD, 0x008181, 0x568181, 0x006868, 0x456868, 0x004F4F, 0x354F4F, 0x00BFFF, 0xAAEAFF, 0x008DBD, 0x7EADBD,
                0x006081, 0x567681, 0x004E68, 0x455F68, 0x003B4F, 0x35494F, 0x007FFF, 0xAAD4FF, 0x005EBD, 0x7E9DBD, 0x004081, 0x566B81, 0x003468, 0x455668, 0x00274F, 0x35424F,
                0x003FFF, 0xAABFFF, 0x002EBD, 0x7E8DBD, 0x001F81, 0x566081, 0x001968, 0x454E68, 0x00134F, 0x353B4F, 0x0000FF, 0xAAAAFF, 0x0000BD, 0x7E7EBD, 0x000081, 0x565681,
                0x000068, 0x454568, 0x00004F, 0x35354F, 0x3F00FF, 0xBFAAFF, 0x2E00BD, 0x8D7EBD, 0x1F0081, 0x605681, 0x190068, 0x4E4568, 0x13004F, 0x3B354F, 0x7F00FF, 0xD4AAFF,
                0x5E00BD, 0x9D7EBD, 0x400081, 0x6B5681, 0x340068, 0x564568, 0x27004F, 0x42354F, 0xBF00FF, 0xEAAAFF, 0x8D00BD, 0xAD7EBD, 0x600081, 0x765681, 0x4E0068, 0x5F4568,
                0x3B004F, 0x49354F, 0xFF00FF, 0xFFAAFF, 0xBD00BD, 0xBD7EBD, 0x810081, 0x815681, 0x680068, 0x684568, 0x4F004F, 0x4F354F, 0xFF00BF, 0xFFAAEA, 0xBD008D, 0xBD7EAD,
                0x810060, 0x815676, 0x68004E, 0x68455F, 0x4F003B, 0x4F3549, 0xFF007F, 0xFFAAD4, 0xBD005E, 0xBD7E9D, 0x810040, 0x81566B, 0x680034, 0x684556, 0x4F0027, 0x4F3542,
                0xFF003F, 0xFFAABF, 0xBD002E, 0xBD7E8D, 0x81001F, 0x815660, 0x680019, 0x68454E, 0x4F0013, 0x4F353B, 0x333333, 0x505050, 0x696969, 0x828282, 0xBEBEBE, 0xFFFFFF
                };
                Color[] ret = new Color[256];
                // Color.FromArgb(int) reads each entry as 0xRRGGBB with a zero alpha, so the
                // colour is rebuilt with alpha 255 to make it opaque.
                for (int i = 0; i < 256; i++) ret[i] = Color.FromArgb(255, Color.FromArgb(rgb[i]));
                return ret;
            }
        }
    }
}

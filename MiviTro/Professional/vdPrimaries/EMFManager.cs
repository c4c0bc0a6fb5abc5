/*
 * Converts a Windows metafile into drawing entities, images, blocks and text styles, collected in
 * an EMF2VDF_Results. OpenMetafile first re-records non-EMF input, and pictures whose height
 * differs from the target, into an EMF no taller than 2000 pixels. It then builds a coordinate
 * mapping and a memory DC for the record pass. EMF2VDF.Parse is the enumeration callback in every
 * pass: it replays each record, then reads the DC's current pen, brush, font, path and world
 * transform to turn shapes, paths, bitmaps, text and filled regions into figures, which AddFigure
 * places and stores. Path, clip, current position and saved position live in EMF2VDF fields and
 * carry from record to record, so records must be handled in metafile order.
 */
using System;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MetafileHeader = System.Drawing.Imaging.MetafileHeader;
using MiviTro.Render;
using View = MiviTro.Render.GDIDraw.GDI.XFORM;
using ClippingOperation = MiviTro.Geometry.GpcWrapper.ClippingOperation;
using System.Drawing;
using MiviTro.Render.GDIDraw;
using System.IO;
namespace MiviTro.Professional.vdPrimaries
{
    // GDI here is EMFManager.GDI (EMFManager.Emf.cs): the DC calls, with their Mono path.
    internal partial class EMFManager
    {
        /// <summary>
        /// Runs the whole conversion and always returns the results object, with error_code -1 when
        /// the resizing pass throws and -2 when the record pass throws. The screen DC taken here is
        /// the source for every memory DC created below and is released last.
        /// </summary>
        internal static EMF2VDF_Results OpenMetafile(Metafile emf, ProgressMeter _progress, Color transparency)
        {
            EMF2VDF emf2vdf = new EMF2VDF(emf, _progress, transparency);
            Rectangle bounds = emf2vdf.MetaHeader_Bounds;
            // Pictures taller than 2000 pixels are capped at 2000, with the width scaled to keep
            // the aspect ratio: 1000 by 4000 becomes 2000 * 1000 / 4000 = 500 by 2000. In both
            // branches the target rectangle is moved to the origin.
            if (emf2vdf.MetaHeader_Bounds.Height > 2000)
            {
                bounds = new Rectangle(0, 0, (int)(2000.0 * emf2vdf.MetaHeader_Bounds.Width / emf2vdf.MetaHeader_Bounds.Height), 2000);
            }
            else
            {
                bounds = new Rectangle(0, 0, emf2vdf.MetaHeader_Bounds.Width, emf2vdf.MetaHeader_Bounds.Height);
            }
            // Drawing units per target pixel, so the full target width later maps to a width of 1;
            // for the 500-pixel example scale is 0.002.
            double scale = 1.0 / bounds.Width;
            // Stays 1.0 unless one of the re-recording passes below runs and reads the global
            // screen scale.
            double screenScale = 1.0;
            IntPtr screenDC = GDI.GetDC(IntPtr.Zero);
            Graphics gr;
            // Non-EMF input is re-recorded as an EMF of the target size. Enumerating the source
            // onto a Graphics over the new Metafile with Parse as the callback lets Parse replay
            // each record into it. Exceptions in this pass are swallowed and set no error code, so
            // a partial conversion goes on to the later steps.
            if (emf2vdf.IsNotEMF)
            {
                Metafile converted = null;
                IntPtr memDC = GDI.CreateCompatibleDC(screenDC);
                converted = new Metafile(memDC, bounds, MetafileFrameUnit.Pixel, EmfType.EmfOnly);
                gr = Graphics.FromImage(converted);
                try
                {
                    screenScale = vdRenderGlobalProperties.ScreenScale;
                    gr.EnumerateMetafile(emf2vdf.Emf, bounds, emf2vdf.MetaHeader_Bounds, GraphicsUnit.Pixel, new Graphics.EnumerateMetafileProc(emf2vdf.Parse), IntPtr.Zero);
                }
                catch (Exception)
                {
                }
                gr.Dispose();
                GDI.DeleteDC(memDC);
                // SeNewEMF swaps in the re-recorded picture and recomputes MetaHeader_Bounds and
                // the EMF flag from it, so the height test and mapping below work on the converted
                // metafile.
                emf2vdf.SeNewEMF(converted);
            }
            if (emf2vdf.results.error_code == 0)
            {
                // A picture whose height does not match the target, such as one taller than 2000
                // pixels, is re-recorded once more at the target size. If this pass throws,
                // error_code becomes -1, but the code still goes on to the record pass with the
                // new metafile.
                if (emf2vdf.MetaHeader_Bounds.Height != bounds.Height)
                {
                    Metafile resized = null;
                    IntPtr memDC = GDI.CreateCompatibleDC(screenDC);
                    resized = new Metafile(memDC, bounds, MetafileFrameUnit.Pixel, EmfType.EmfOnly);
                    gr = Graphics.FromImage(resized);
                    try
                    {
                        screenScale = vdRenderGlobalProperties.ScreenScale;
                        gr.EnumerateMetafile(emf2vdf.Emf, bounds, emf2vdf.MetaHeader_Bounds, GraphicsUnit.Pixel, new Graphics.EnumerateMetafileProc(emf2vdf.Parse), IntPtr.Zero);
                    }
                    catch (Exception)
                    {
                        emf2vdf.results.error_code = -1;
                    }
                    gr.Dispose();
                    GDI.DeleteDC(memDC);
                    emf2vdf.SeNewEMF(resized);
                }
                // Setting hdc is what moves Parse out of its replay-only shortcut, which applies
                // only while hdc is zero. This memory DC is the one whose pen, brush, font, path
                // and transform Parse queries.
                emf2vdf.hdc = GDI.CreateCompatibleDC(screenDC);
                // On Mono no Graphics is wrapped around the DC and null goes to EnumerateRecords;
                // Parse also skips PlayRecord there.
                gr = GDI.IsMono ? null : Graphics.FromHdc(emf2vdf.hdc);
                // These four calls build correct, which AddFigure combines with each figure's
                // world transform: the screen scale, a Y flip, a shift by the picture height and
                // the uniform 1/width scale. The result matches the background rectangle below, 1
                // wide and Height/Width tall; a 500 by 2000 picture gives 1 by 4.
                emf2vdf.correct.ScaleMatrix(screenScale, screenScale, 1.0);
                emf2vdf.correct.ScaleMatrix(1.0, -1.0, 1.0);
                emf2vdf.correct.TranslateMatrix(0.0, (double)emf2vdf.MetaHeader_Bounds.Height, 0.0);
                emf2vdf.correct.ScaleMatrix(scale, scale, 1.0);
                // Kept on the converter so updateCurrentPen can convert pen widths from pixels
                // with the same factor as the geometry.
                emf2vdf.scale = scale;
                emf2vdf.progress.start("Importing Drawing", 100L);
                try
                {
                    // Only when no transparency colour was requested does a white, solid-filled
                    // rectangle covering the picture become the first entity. SetDefaults runs
                    // before its own colour and fill are set, so those settings win.
                    if (emf2vdf.Transparency == Color.Empty)
                    {
                        vdRect background = new vdRect();
                        emf2vdf.SetDefaults(background);
                        background.InsertionPoint = new gPoint();
                        background.Width = 1.0;
                        // Height is the picture's aspect ratio in mapped units: 2000 / 500 gives
                        // 4.
                        background.Height = (double)emf2vdf.MetaHeader_Bounds.Height / (double)emf2vdf.MetaHeader_Bounds.Width;
                        background.PenColor = new vdColor(Color.White);
                        background.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                        emf2vdf.results.entities.AddItem(background);
                    }
                    // Any exception from the record pass becomes error_code -2. The Graphics,
                    // progress meter and memory DC are then released whether or not it threw.
                    EnumerateRecords(gr, emf2vdf, bounds);
                }
                catch (Exception)
                {
                    emf2vdf.results.error_code = -2;
                }
                if (gr != null) gr.Dispose();
                emf2vdf.progress.stop();
                GDI.DeleteDC(emf2vdf.hdc);
            }
            GDI.ReleaseDC(IntPtr.Zero, screenDC);
            return emf2vdf.results;
        }

        /// <summary>
        /// GDI region combine modes, read from EMRSELECTCLIPPATH.iMode and mapped onto polygon
        /// clipping operations in Parse.
        /// </summary>
        enum CombineRgn : int
        {
            RGN_AND = 1,
            RGN_OR = 2,
            RGN_XOR = 3,
            RGN_DIFF = 4,
            RGN_COPY = 5,
            RGN_MIN = RGN_AND,
            RGN_MAX = RGN_COPY
        }

        /// <summary>
        /// GDI brush styles. CurBrush, updateCurrentFill and the FillRgn case compare only against
        /// BS_NULL, to decide whether a figure gets a solid fill.
        /// </summary>
        enum BrushStyles : int
        {
            BS_SOLID = 0,
            BS_NULL = 1,
            BS_HOLLOW = BS_NULL,
            BS_HATCHED = 2,
            BS_PATTERN = 3,
            BS_INDEXED = 4,
            BS_DIBPATTERN = 5,
            BS_DIBPATTERNPT = 6,
            BS_PATTERN8X8 = 7,
            BS_DIBPATTERN8X8 = 8,
            BS_MONOPATTERN = 9
        }
        private enum PenStyles : int
        {
            PS_SOLID = 0,
            PS_DASH = 1, /* -------  */
            PS_DOT = 2, /* .......  */
            PS_DASHDOT = 3, /* _._._._  */
            PS_DASHDOTDOT = 4, /* _.._.._  */
            PS_NULL = 5,
            PS_INSIDEFRAME = 6,
            PS_USERSTYLE = 7,
            PS_ALTERNATE = 8
        }
        /// <summary>
        /// Horizontal and vertical alignment bits of GetTextAlign. TA_CENTER (6) covers both
        /// horizontal bits and TA_BASELINE (24) both vertical bits, so getcurrentFontStyle uses
        /// them as masks: TA_RIGHT | TA_BOTTOM = 10 gives 10 &amp; 6 = 2 and 10 &amp; 24 = 8.
        /// </summary>
        enum TextAlign : int
        {
            TA_LEFT = 0,
            TA_RIGHT = 2,
            TA_CENTER = 6,
            TA_TOP = 0,
            TA_BOTTOM = 8,
            TA_BASELINE = 24,
        }
        /// <summary>
        /// Point type codes returned by GetPath. PT_MOVETO (6) shares bits with PT_LINETO (2) and
        /// PT_BEZIERTO (4), so the EndPath loop compares it by equality before testing the others
        /// as bits. PT_CLOSEFIGURE (1) can be or-ed onto a line or Bézier point.
        /// </summary>
        private enum PathTypes : int
        {
            PT_CLOSEFIGURE = 0x01,
            PT_LINETO = 0x02,
            PT_BEZIERTO = 0x04,
            PT_MOVETO = 0x06
        }

        /// <summary>
        /// Bits of a small-text record's fOptions: one selects one-byte characters, the other means
        /// no clip rectangle sits before the string.
        /// </summary>
        enum TextOptions : int
        {
            SMALLTEXT_TYPE_ANSI = 0x02 << 8,
            SMALLTEXT_TYPE_WITHOUT_CLIP = 0x01 << 8
        }

        private const int PS_SOLID = 0x00000000;
        private const int PS_DASH = 0x00000001; /* -------  */
        private const int PS_DOT = 0x00000002; /* .......  */
        private const int PS_DASHDOT = 0x00000003; /* _._._._  */
        private const int PS_DASHDOTDOT = 0x00000004; /* _.._.._  */
        private const int PS_NULL = 0x00000005;
        private const int PS_INSIDEFRAME = 0x00000006;
        private const int PS_USERSTYLE = 0x00000007;
        private const int PS_ALTERNATE = 0x00000008;
        private const int PS_STYLE_MASK = 0x0000000f;

        private const int PS_COSMETIC = 0x00000000;
        /// <summary>
        /// Pen type bits of an extended pen style; updateCurrentPen tests the geometric bit to
        /// decide whether a width passes through the world transform.
        /// </summary>
        private const int PS_GEOMETRIC = 0x00010000;
        private const int PS_TYPE_MASK = 0x000f0000;

        /// <summary>
        /// The value GetTextColor returns on failure; AsvdColor turns it into a ByBlock colour, and
        /// updateCurrentPen skips the text colour in that case.
        /// </summary>
        private const uint CLR_INVALID = 0xFFFFFFFF;

        /// <summary>
        /// Logical pen layout as held inside an EMRCREATEPEN record.
        /// </summary>
        private struct LOGPEN
        {
            public uint lopnStyle;
            public POINT lopnWidth;
            public int lopnColor;
        }

        /// <summary>
        /// Extended pen read back from the DC's current pen with GetObject. Its first four fields
        /// are 4 bytes each, so a returned size of at least 16 bytes covers elpPenStyle, elpWidth,
        /// elpBrushStyle and elpColor, which is all updateCurrentPen reads.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
        private struct EXTLOGPEN
        {
            public int elpPenStyle;
            public int elpWidth;
            public uint elpBrushStyle;
            public uint elpColor;
            public IntPtr elpHatch;
            public int elpNumEntries;
            public IntPtr elpStyleEntry;
        }

        /// <summary>
        /// Logical font read back from the DC's current font. getcurrentFontStyle uses height,
        /// escapement, weight, italic, underline, strike-out and face name, and passes the whole
        /// struct to Font.FromLogFont when the face name is not accepted.
        /// </summary>
        private struct LOGFONT
        {
            public int lfHeight;
            public int lfWidth;
            public int lfEscapement;
            public int lfOrientation;
            public int lfWeight;
            public byte lfItalic;
            public byte lfUnderline;
            public byte lfStrikeOut;
            public byte lfCharSet;
            public byte lfOutPrecision;
            public byte lfClipPrecision;
            public byte lfQuality;
            public byte lfPitchAndFamily;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 32)]
            public string lfFaceName;
        }

        /// <summary>
        /// Logical brush returned by CurBrush; only lbStyle and lbColor are read.
        /// </summary>
        private struct LOGBRUSH
        {
            public uint lbStyle;
            public uint lbColor;
            public IntPtr lbHatch;
        }
        /// <summary>
        /// Two 4-byte fields, 8 bytes in all. Offsets stored inside records, such as offBmiSrc and
        /// offString, count from the start of this prefix. Parse subtracts 8 from them when
        /// indexing from the data pointer it receives, which starts after the prefix.
        /// </summary>
        private struct EMR
        {
            public int iType;   // Enhanced metafile record type
            public int nSize;   // Length of the record in bytes.
        }
        /// <summary>
        /// Four 4-byte edges, 16 bytes; FillRgn steps through rectangles by this size, and small
        /// text adds it when a clip rectangle precedes the string.
        /// </summary>
        private struct RECTL
        {
            public int left;
            public int top;
            public int right;
            public int bottom;
        }
        /// <summary>
        /// Header of region data; nCount is the number of RECTL entries the FillRgn case reads
        /// after it.
        /// </summary>
        private struct RGNDATAHEADER
        {
            public int dwSize;
            public int iType;
            public int nCount;
            public int nRgnSize;
            public RECTL rcBound;
        }
        /// <summary>
        /// Buffer only marks where the rectangle array begins. The FillRgn case takes the size of
        /// EMRFILLRGN minus one pointer as the offset of the first rectangle, which is 56 bytes on
        /// both 32-bit (60 - 4) and 64-bit (64 - 8) runtimes.
        /// </summary>
        private struct RGNDATA
        {
            public RGNDATAHEADER rdh;
            public IntPtr Buffer;
        }

        private struct EMRCREATEPEN
        {
            public int ihPen;
            public LOGPEN lopn;
        }
        private struct EMREXTCREATEPEN
        {
            public int ihPen;
            public int offBmi;
            public int cbBmi;
            public int offBits;
            public int cbBits;
            public EXTLOGPEN elp;
        }

        /// <summary>
        /// Mode with which EmfSelectClipPath combines the last path into the clip.
        /// </summary>
        private struct EMRSELECTCLIPPATH
        {
            public CombineRgn iMode;
        }
        private struct EMRSETBRUSHORGEX
        {
            public POINT ptlOrigin;
        }
        /// <summary>
        /// Text description embedded in EMREXTTEXTOUTA. ptlReference gives the insertion point, and
        /// offString with nChars locates the string, which Parse reads as one-byte or two-byte
        /// characters according to the record type.
        /// </summary>
        private struct EMRTEXT
        {
            public POINT ptlReference;
            public int nChars;
            public int offString;
            public int fOptions;
            public RECTL rcl;
            public int offDx;
        }
        /// <summary>
        /// Small-text record header. Parse reads every EmfSmallTextOut record through this layout
        /// and lets fOptions choose the character width. cString marks where the characters start
        /// when no clip rectangle is present; otherwise Parse adds the 16-byte RECTL.
        /// </summary>
        private struct EMRSMALLTEXTOUTA
        {
            public POINT ptlReference;
            public int nChars;
            public TextOptions fOptions;
            public int iGraphicsMode;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
            public byte[] values;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            public byte[] cString;
        }
        /// <summary>
        /// Same header as EMRSMALLTEXTOUTA with a char array at cString.
        /// </summary>
        private struct EMRSMALLTEXTOUTW
        {
            public POINT ptlReference;
            public int nChars;
            public int fOptions;
            public int iGraphicsMode;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
            public byte[] values;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            public char[] cString;
        }
        private struct EMRSMALLTEXTOUTCLIPA
        {
            public POINT ptlReference;
            public int nChars;
            public int fOptions;
            public int iGraphicsMode;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
            public byte[] values;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            public byte[] cString;
        }
        private struct EMRSMALLTEXTOUTCLIPW
        {
            public POINT ptlReference;
            public int nChars;
            public int fOptions;
            public int iGraphicsMode;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
            public byte[] values;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            public char[] cString;
        }
        /// <summary>
        /// Header shared by ExtTextOutA and ExtTextOutW records; Parse uses it for both, since the
        /// string position and length come from emrtext.
        /// </summary>
        private struct EMREXTTEXTOUTA
        {
            public RECTL rclBounds;
            public int iGraphicsMode;
            public float exScale;
            public float eyScale;
            public EMRTEXT emrtext;
        }
        /// <summary>
        /// Fill-region record. The position of RgnData.Buffer is where the rectangle list starts,
        /// as described at RGNDATA.
        /// </summary>
        private struct EMRFILLRGN
        {
            public RECTL rclBounds;
            public int cbRgnData;
            public int ihBrush;
            public RGNDATA RgnData;
        }
        /// <summary>
        /// Clip-region record; Parse handles EmfExtSelectClipRgn by clearing the path-based clip
        /// and reads none of these fields.
        /// </summary>
        private struct EMREXTSELECTCLIPRGN
        {
            public int cbRgnData;
            public CombineRgn iMode;
            public RGNDATA RgnData;
        }
        /// <summary>
        /// Point with 16-bit coordinates, 4 bytes, as stored by the ...16 records.
        /// </summary>
        private struct POINTS
        {
            public short x;
            public short y;
        }
        /// <summary>
        /// Header of a 16-bit poly-polyline or poly-polygon record: nPolys 4-byte counts follow at
        /// _aPolyCounts, then cpts POINTS. The one-element arrays only give Marshal.OffsetOf a
        /// field to measure; the methods below read the real data from the record pointer.
        /// </summary>
        private struct EMRPOLYPOLYLINE16
        {
            public RECTL rclBounds;
            public int nPolys;
            public int cpts;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            int[] _aPolyCounts;

            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            private POINTS[] _apts;
            /// <summary>
            /// Reads nPolys counts from the _aPolyCounts offset. After the 16-byte RECTL and two
            /// ints that offset is 24, so two counts fill bytes 24 to 31.
            /// </summary>
            public int[] aPolyCounts(IntPtr data)
            {
                int size = 4;
                int offset = (int)new IntPtr(Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64()).ToInt64();
                IntPtr intPtr = new IntPtr(data.ToInt64() + offset);
                int[] apts = new int[nPolys];
                for (int i = 0; i < nPolys; i++)
                {
                    apts[i] = (int)Marshal.PtrToStructure(intPtr, typeof(int));
                    intPtr = new IntPtr(intPtr.ToInt64() + size);
                }
                return apts;
            }
            /// <summary>
            /// Points follow the counts, starting at the counts offset plus nPolys * 4: with nPolys
            /// = 2 and cpts = 7 they run from byte 32 to byte 59, 4 bytes each. Parse checks both
            /// ranges with InRecord before calling these readers.
            /// </summary>
            public POINTS[] apts(IntPtr data)
            {
                int size = Marshal.SizeOf(typeof(POINTS));
                int offset = (int)new IntPtr(Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64()).ToInt64();
                IntPtr intPtr = new IntPtr(data.ToInt64() + offset + nPolys * 4);
                POINTS[] apts = new POINTS[cpts];
                for (int i = 0; i < cpts; i++)
                {
                    apts[i] = (POINTS)Marshal.PtrToStructure(intPtr, typeof(POINTS));
                    intPtr = new IntPtr(intPtr.ToInt64() + size);
                }
                return apts;
            }
        }
        /// <summary>
        /// Same layout as EMRPOLYPOLYLINE16, with 32-bit POINT coordinates and cptl points.
        /// </summary>
        private struct EMRPOLYPOLYLINE
        {
            public RECTL rclBounds;
            public int nPolys;
            public int cptl;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            int[] _aPolyCounts;

            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            private POINT[] _aptl;
            public int[] aPolyCounts(IntPtr data)
            {
                int size = 4;
                int offset = (int)new IntPtr(Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64()).ToInt64();
                IntPtr intPtr = new IntPtr(data.ToInt64() + offset);
                int[] apts = new int[nPolys];
                for (int i = 0; i < nPolys; i++)
                {
                    apts[i] = (int)Marshal.PtrToStructure(intPtr, typeof(int));
                    intPtr = new IntPtr(intPtr.ToInt64() + size);
                }
                return apts;
            }
            public POINT[] apts(IntPtr data)
            {
                int size = Marshal.SizeOf(typeof(POINT));
                int offset = (int)new IntPtr(Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64()).ToInt64();
                IntPtr intPtr = new IntPtr(data.ToInt64() + offset + nPolys * 4);
                POINT[] apts = new POINT[cptl];
                for (int i = 0; i < cptl; i++)
                {
                    apts[i] = (POINT)Marshal.PtrToStructure(intPtr, typeof(POINT));
                    intPtr = new IntPtr(intPtr.ToInt64() + size);
                }
                return apts;
            }
        }
        /// <summary>
        /// Header of a 16-bit polyline, polygon or Bézier record: cpts POINTS follow at _apts, 20
        /// bytes in after the RECTL and the count.
        /// </summary>
        private struct EMRPOLYLINE16
        {
            public RECTL rclBounds;
            public int cpts;

            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            private POINTS[] _apts;
            /// <summary>
            /// Reads cpts points one by one from the _apts offset; the caller must have checked
            /// that they fit inside the record.
            /// </summary>
            public POINTS[] apts(IntPtr data)
            {
                int size = Marshal.SizeOf(typeof(POINTS));
                int offset = (int)new IntPtr(Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64()).ToInt64();
                IntPtr intPtr = new IntPtr(data.ToInt64() + offset);
                POINTS[] apts = new POINTS[cpts];
                for (int i = 0; i < cpts; i++)
                {
                    apts[i] = (POINTS)Marshal.PtrToStructure(intPtr, typeof(POINTS));
                    intPtr = new IntPtr(intPtr.ToInt64() + size);
                }
                return apts;
            }
        }
        /// <summary>
        /// Same as EMRPOLYLINE16 with 32-bit POINT coordinates and cptl points.
        /// </summary>
        private struct EMRPOLYLINE
        {
            public RECTL rclBounds;
            public int cptl;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            private POINT[] _aptl;
            public POINT[] aptl(IntPtr data)
            {
                int size = Marshal.SizeOf(typeof(POINT));
                int offset = (int)new IntPtr(Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64()).ToInt64();
                IntPtr intPtr = new IntPtr(data.ToInt64() + offset);
                POINT[] aptl = new POINT[cptl];
                for (int i = 0; i < cptl; i++)
                {
                    aptl[i] = (POINT)Marshal.PtrToStructure(intPtr, typeof(POINT));
                    intPtr = new IntPtr(intPtr.ToInt64() + size);
                }
                return aptl;
            }
        }
        /// <summary>
        /// The bitmap record layouts. Parse reads the destination position and size, offBmiSrc and
        /// cbBitsSrc from each. SetDIBitsToDevice takes its size from cxSrc and cySrc because it
        /// has no destination size.
        /// </summary>
        struct EMRSETDIBITSTODEVICE
        {
            public RECTL rclBounds;
            public int xDest;
            public int yDest;
            public int xSrc;
            public int ySrc;
            public int cxSrc;
            public int cySrc;
            public int offBmiSrc;
            public int cbBmiSrc;
            public int offBitsSrc;
            public int cbBitsSrc;
            public int iUsageSrc;
            public int iStartScan;
            public int cScans;
        }
        struct EMRSTRETCHDIBITS
        {
            public RECTL rclBounds;
            public int xDest;
            public int yDest;
            public int xSrc;
            public int ySrc;
            public int cxSrc;
            public int cySrc;
            public int offBmiSrc;
            public int cbBmiSrc;
            public int offBitsSrc;
            public int cbBitsSrc;
            public int iUsageSrc;
            public int dwRop;
            public int cxDest;
            public int cyDest;
        }
        struct EMRBITBLT
        {
            public RECTL rclBounds;
            public int xDest;
            public int yDest;
            public int cxDest;
            public int cyDest;
            public int dwRop;
            public int xSrc;
            public int ySrc;
            public View xformSrc;
            public int crBkColorSrc;
            public int iUsageSrc;
            public int offBmiSrc;
            public int cbBmiSrc;
            public int offBitsSrc;
            public int cbBitsSrc;
        }
        struct EMRSTRETCHBLT
        {
            public RECTL rclBounds;
            public int xDest;
            public int yDest;
            public int cxDest;
            public int cyDest;
            public int dwRop;
            public int xSrc;
            public int ySrc;
            public View xformSrc;
            public int crBkColorSrc;
            public int iUsageSrc;
            public int offBmiSrc;
            public int cbBmiSrc;
            public int offBitsSrc;
            public int cbBitsSrc;
            public int cxSrc;
            public int cySrc;
        }

        /// <summary>Represents a Win32 ENHMETAHEADER structure.</summary>
        /// <remarks>http://msdn.microsoft.com/library/default.asp?url=/library/en-us/gdi/metafl_5gd8.asp</remarks>
        [StructLayout(LayoutKind.Sequential)]
        public class ENHMETAHEADER
        {
            public int rclBounds_left; // Inclusive-inclusive bounds in device units
            public int rclBounds_top;
            public int rclBounds_right;
            public int rclBounds_bottom;
            public int rclFrame_left; // Inclusive-inclusive Picture Frame of metafile in .01 mm units
            public int rclFrame_top;
            public int rclFrame_right;
            public int rclFrame_bottom;
            public int dSignature;		// Signature.  Must be ENHMETA_SIGNATURE.
            public int nVersion;		// Version number (01)
            public int nBytes;			// Size of the metafile in bytes
            public int nRecords;		// Number of records in the metafile

            public short nHandles;		// Number of handles in the handle table
                                        // Handle index zero is reserved.

            public short sReserved;		// Reserved.  Must be zero.
            public int nDescription;	// Number of chars in the unicode description string
                                        //  This is 0 if there is no description string
            public int offDescription;	// Offset to the metafile description record.
                                        //  This is 0 if there is no description string
            public int nPalEntries; 	// Number of entries in the metafile palette.

            public int szlDevice_cx;	// Size of the reference device in pels
            public int szlDevice_cy;
            public int szlMillimeters_cx; // Size of the reference device in millimeters
            public int szlMillimeters_cy;

            public int cbPixelFormat; // Size of PIXELFORMATDESCRIPTOR info
            public int offPixelFormat; // Offset of PIXELFORMATDESCRIPTOR
            public int bOpenGL;

            /// <summary>Checks if the header is uninitialized.</summary>
            //  This is necessary for dealing with the ENHMETAHEADER3 structure, which is only 88 bytes instead of 108.
            public bool IsEmpty
            {
                // Stays true until Parse stores the header record. Parse uses it to gate the
                // progress fraction and the replay-only shortcut.
                get { return 0 == dSignature; }
            }
        }

        /// <summary>
        /// Gives indexed access to a record's data as 4-byte integers, for the cases that read
        /// fields by position: arc, ellipse, rectangle, move and line coordinates.
        /// </summary>
        private class ENHMETARECORD
        {
            private IntPtr m_ptr;
            private int dataSize;
            private int[] items;
            public ENHMETARECORD(IntPtr ptr, int datasize)
            {
                m_ptr = ptr;
                dataSize = datasize;
            }

            /// <summary>
            /// Copies dataSize / 4 integers on first use and caches them. A dataSize of 10 copies 2
            /// integers and drops the last 2 bytes; a dataSize below 4 gives an empty array.
            /// </summary>
            private int[] Items
            {
                get
                {
                    if (items != null) return items;
                    int nSize = dataSize / 4;
                    items = new int[nSize];
                    if (nSize > 0)
                    {
                        Marshal.Copy(m_ptr, items, 0, nSize);
                    }
                    return items;
                }
            }

            /// <summary>
            /// Any index outside the copied range returns 0 instead of throwing, so a short record
            /// reads as zeros: with dataSize 16, emr[4] is 0.
            /// </summary>
            public int this[int index]
            {
                get
                {
                    try
                    {
                        return Items[index];
                    }
                    catch (Exception)
                    {
                        return 0;
                    }
                }
            }
        }
        /// <summary>
        /// Everything one conversion produces; entities may refer to the images, blocks and text
        /// styles collected next to them.
        /// </summary>
        internal class EMF2VDF_Results
        {
            public int error_code = 0;// error(-1) for emf2vdf parse,(-2) for ondraw,
            public vdEntities entities = new vdEntities();
            public vdImages images = new vdImages();
            public vdBlocks blocks = new vdBlocks();
            public vdTextstyles textstyles = new vdTextstyles();
            public EMF2VDF_Results()
            {
            }
            /// <summary>
            /// True when no entity was added; the background rectangle added when no transparency
            /// colour is set counts as one.
            /// </summary>
            public bool IsEmpty
            {
                get
                {
                    return entities.Count == 0;
                }
            }
        }
        /// <summary>
        /// State of one conversion: the metafile being read, the memory DC, the coordinate mapping,
        /// and the drawing state carried between records.
        /// </summary>
        class EMF2VDF
        {
            internal Metafile Emf;

            internal EMF2VDF_Results results= new EMF2VDF_Results();  
            internal ProgressMeter progress;
            private bool isNotEmf;
            /// <summary>
            /// Replaces the metafile and rereads its pixel bounds and EMF flag. The constructor and
            /// each re-recording pass in OpenMetafile go through here, so MetaHeader_Bounds always
            /// describes the current Emf.
            /// </summary>
            internal void SeNewEMF(Metafile newemf)
            {
                Emf = newemf;
                var header = Emf.GetMetafileHeader();
                GraphicsUnit unit = GraphicsUnit.Pixel;
                RectangleF bounds = Emf.GetBounds(ref unit);
                // Bounds are rounded to whole pixels; every size, scale and flip in OpenMetafile
                // is based on them.
                MetaHeader_Bounds = Rectangle.Round(bounds);
                isNotEmf = !header.IsEmf();
            }
            internal bool IsNotEMF
            {
                get { return isNotEmf; }
            }
            internal Rectangle MetaHeader_Bounds = Rectangle.Empty;
            internal IntPtr hdc = IntPtr.Zero;
            /// <summary>
            /// Filled by OpenMetafile before the record pass; AddFigure combines every figure's
            /// world transform with it.
            /// </summary>
            internal Matrix correct = new Matrix();
            internal double scale = 1.0;
            /// <summary>
            /// True between BeginPath and EndPath. The drawing cases skip their records while it is
            /// set, and EndPath reads back from the DC the path those records build.
            /// </summary>
            private bool isinpath;
            /// <summary>
            /// Tracks a single level only: a second SaveDC overwrites s_curPos, and RestoreDC
            /// clears the flag whether or not it restored anything.
            /// </summary>
            private bool is_save;
            private ENHMETAHEADER header = new ENHMETAHEADER();
            /// <summary>
            /// Number of records seen, starting at 1; it feeds the progress fraction.
            /// </summary>
            int IDCount = 1;
            internal Color Transparency = Color.Empty;
            /// <summary>
            /// Outline of the last completed path, kept for the fill, stroke and clip-path records
            /// that follow. BeginPath clears it.
            /// </summary>
            vdPolyhatch plHatch = null;
            /// <summary>
            /// Current clip built from paths. While it is set, bitmaps become image fills of a copy
            /// of it instead of plain images; EmfExtSelectClipRgn and a clip-path selection with no
            /// stored path clear it.
            /// </summary>
            vdPolyhatch plHatch_clip = null;

            vdLayer default_layer = new vdLayer(null, "0");
            /// <summary>
            /// These shared objects are handed out by SetDefaults and the FillRgn case, so every
            /// figure refers to the same text style, line type and hatch pattern.
            /// </summary>
            vdTextstyle default_textstyle = new vdTextstyle(null, "Standard");
            vdLineType default_linetype = new vdLineType(null, "SOLID");
            vdHatchPattern default_hapattern = new vdHatchPattern(null, "SOLID");

            internal EMF2VDF(Metafile emf, ProgressMeter _progress, Color transparency)
            {
                Transparency = transparency;
                progress = _progress;
                SeNewEMF(emf);
            }

            /// <summary>
            /// Current position, set by MoveToEx and moved on by LineTo and the ...To poly records.
            /// It stays null until the first MoveToEx, and those records are skipped while it is
            /// null.
            /// </summary>
            gPoint curPos = null;
            gPoint s_curPos = null;


            /// <summary>
            /// Cubic Bézier coordinate at parameter t from four control values; Y uses the same
            /// formula. At t = 0 it returns x0, and at t = 0.5 it returns (x0 + 3 x1 + 3 x2 + x3) /
            /// 8.
            /// </summary>
            private static double X(double t, double x0, double x1, double x2, double x3)
            {
                return (double)((x0) * Math.Pow(1 - t, 3) + (x1) * 3 * t * Math.Pow(1 - t, 2) + (x2) * 3 * Math.Pow(t, 2) * (1 - t) + (x3) * Math.Pow(t, 3));
            }
            private static double Y(double t, double y0, double y1, double y2, double y3)
            {
                return (double)((y0) * Math.Pow(1 - t, 3) + (y1) * 3 * t * Math.Pow(1 - t, 2) + (y2) * 3 * Math.Pow(t, 2) * (1 - t) + (y3) * Math.Pow(t, 3));
            }
            /// <summary>
            /// True when count items of itemSize bytes starting at offset fit inside dataSize; a
            /// negative offset or count fails. The arguments are long so count * itemSize is formed
            /// without int overflow. Offset 24, count 2 and size 4 need a dataSize of at least 32.
            /// </summary>
            private static bool InRecord(int dataSize, long offset, long count, long itemSize)
            {
                return offset >= 0 && count >= 0 && offset + count * itemSize <= dataSize;
            }
            /// <summary>
            /// Widens the 16-bit points to POINT and uses the same sampling.
            /// </summary>
            private static gPoints getBezierPoints(POINTS pt0, POINTS pt1, POINTS pt2, POINTS pt3)
            {
                return getBezierPoints(
                        new POINT(pt0.x, pt0.y),
                        new POINT(pt1.x, pt1.y),
                        new POINT(pt2.x, pt2.y),
                        new POINT(pt3.x, pt3.y));
            }
            /// <summary>
            /// Samples 16 points at t = 0, 0.0625, ..., 0.9375. 0.0625 is exact in binary, so t
            /// reaches exactly 1 and the loop stops. The end point is left out: callers add it
            /// themselves or let it start the next segment.
            /// </summary>
            private static gPoints getBezierPoints(POINT pt0, POINT pt1, POINT pt2, POINT pt3)
            {
                double steps = 0.0625;
                gPoints pts = new gPoints();
                double t = 0.0;
                while (t < 1)
                {
                    pts.Add(
                        X(t, pt0.X, pt1.X, pt2.X, pt3.X),
                        Y(t, pt0.Y, pt1.Y, pt2.Y, pt3.Y),
                        0);
                    t += steps;
                }
                return pts;
            }

            /// <summary>
            /// Reads the DC's current brush into a LOGBRUSH. With no brush selected it returns
            /// style BS_NULL, which callers treat as no fill.
            /// </summary>
            private LOGBRUSH CurBrush(IntPtr hdc)
            {
                LOGBRUSH lb = new LOGBRUSH();
                lb.lbStyle = (uint)BrushStyles.BS_NULL;
                var hfont = GDI.GetCurrentObject(hdc, ObjectType.OBJ_BRUSH);
                if (hfont != IntPtr.Zero)
                {
                    int objSize = Marshal.SizeOf(typeof(LOGBRUSH));
                    var pLogBrush = Marshal.AllocCoTaskMem(objSize);
                    GDI.GetObject(hfont, objSize, pLogBrush);
                    lb = (LOGBRUSH)Marshal.PtrToStructure(pLogBrush, typeof(LOGBRUSH));
                    Marshal.FreeCoTaskMem(pLogBrush);
                }
                return lb;
            }

            /// <summary>
            /// Gives the figure a solid fill in the current brush colour with no boundary, unless
            /// the brush style is BS_NULL; in that case the figure's hatch properties are left
            /// untouched.
            /// </summary>
            private void updateCurrentFill(IntPtr hdc, IvdHatchFigure hatched, bool forcefill)
            {
                LOGBRUSH lb = CurBrush(hdc);
                if (lb.lbStyle != (uint)BrushStyles.BS_NULL)
                {
                    hatched.HatchProperties = new vdHatchProperties();
                    hatched.HatchProperties.FillColor = AsvdColor(lb.lbColor);
                    hatched.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
                    hatched.HatchProperties.DrawBoundary = false;
                }
            }
            /// <summary>
            /// Converts a colour reference to a vdColor through vdColor.FromRGB. CLR_INVALID
            /// becomes ByBlock. When a transparency colour was given, an exact match gets alpha 0
            /// and every other colour is opaque.
            /// </summary>
            private vdColor AsvdColor(uint rgba)
            {
                if (rgba == CLR_INVALID) return new vdColor(vdColor.ColorType.ByBlock);
                Color c = vdColor.FromRGB((int)rgba);
                byte alpha = 255;
                if (
                    Transparency != Color.Empty &&
                    c.Equals(Transparency))
                {
                    alpha = 0;
                }
                return new vdColor(c, alpha);
            }
            /// <summary>
            /// Copies the current pen's colour and width onto a figure that AddFigure has already
            /// placed, and reports whether a pen could be read. On false the figure keeps the
            /// colour SetDefaults gave it, apart from text colour. Text first takes the DC's text
            /// colour; a readable pen then sets PenColor again.
            /// </summary>
            private bool updateCurrentPen(IntPtr hdc, vdFigure fig)
            {

                if (fig is vdText)
                {
                    var cc = GDI.GetTextColor(hdc);
                    if (cc != CLR_INVALID) fig.PenColor = AsvdColor(cc);

                }
                var hpen = GDI.GetCurrentObject(hdc, ObjectType.OBJ_EXTPEN);
                if (hpen != IntPtr.Zero)
                {
                    int objSize = Marshal.SizeOf(typeof(EXTLOGPEN));
                    // A call with no buffer returns the size the pen needs, and the second call
                    // fills a buffer of that size. A size below 16 means the colour field cannot
                    // be read, so the method returns false.
                    objSize = GDI.GetObject(hpen, objSize, IntPtr.Zero);
                    if (objSize >= 16)
                    {
                        var pLogPen = Marshal.AllocCoTaskMem(objSize);
                        objSize = GDI.GetObject(hpen, objSize, pLogPen);
                        if (objSize >= 16)
                        {
                            EXTLOGPEN lp = (EXTLOGPEN)Marshal.PtrToStructure(pLogPen, typeof(EXTLOGPEN));
                            Marshal.FreeCoTaskMem(pLogPen);
                            if (fig != null)
                            {
                                fig.PenColor = AsvdColor(lp.elpColor);
                                bool isGeometric = ((lp.elpPenStyle & PS_TYPE_MASK & PS_GEOMETRIC) != 0);
                                // Width 0 is a one-pixel pen; it becomes PenWidth 0 with line
                                // weight LW_13 instead of a scaled width.
                                if (lp.elpWidth == 0)
                                {
                                    fig.PenWidth = 0;
                                    fig.LineWeight = VdConstLineWeight.LW_13;
                                }
                                else
                                {
                                    double width = lp.elpWidth;
                                    // Geometric widths are in world units, so the width becomes
                                    // the length of the vector (0, width) through the linear part
                                    // of the world transform. With eM21 = 0, eM22 = 2 and width 3,
                                    // a = 0, b = 6 and the width is 6. If no world transform can
                                    // be read, the width falls back to 1.
                                    if (isGeometric)
                                    {
                                        View xform;
                                        bool haveWorldTransform = GDI.GetWorldTransform(hdc, out xform);
                                        if (haveWorldTransform)
                                        {
                                            double a = xform.eM11 * 0 + xform.eM21 * lp.elpWidth;
                                            double b = xform.eM12 * 0 + xform.eM22 * lp.elpWidth;
                                            width = Math.Sqrt(a * a + b * b);
                                        }
                                        else
                                        {
                                            width = 1;
                                        }
                                    }

                                    // Pixels become drawing units with the same factor as the
                                    // geometry: 6 pixels at scale 0.002 give 0.012.
                                    fig.PenWidth = Math.Abs(width * scale);
                                }
                            }
                            return true;
                        }
                        else
                        { return false; }
                    }
                    else
                    { return false; }
                }
                else
                {
                    return false;
                }

            }

            /// <summary>
            /// Sets a text's height, rotation, justification and style from the DC's current font
            /// and alignment. With no font selected the text keeps its defaults.
            /// </summary>
            private void getcurrentFontStyle(IntPtr hdc, vdText text)
            {

                var hfont = GDI.GetCurrentObject(hdc, ObjectType.OBJ_FONT);
                if (hfont != IntPtr.Zero)
                {
                    int objSize = Marshal.SizeOf(typeof(LOGFONT));
                    var pLogFont = Marshal.AllocCoTaskMem(objSize);
                    GDI.GetObject(hfont, objSize, pLogFont);
                    LOGFONT lf = (LOGFONT)Marshal.PtrToStructure(pLogFont, typeof(LOGFONT));
                    Marshal.FreeCoTaskMem(pLogFont);
                    // Height is 70% of |lfHeight|, so lfHeight -20 gives 14 before AddFigure's
                    // transform.
                    text.Height = Math.Abs(lf.lfHeight * 0.7);
                    // lfEscapement is in tenths of a degree: 900 gives 900 * PI / 1800 = PI / 2.
                    text.Rotation = lf.lfEscapement * Math.PI / 1800;
                    var align = GDI.GetTextAlign(hdc);
                    // The masked bits are cast straight to the justification enums, so their
                    // numbers carry over unchanged: TA_RIGHT gives horizontal value 2, TA_BOTTOM
                    // vertical value 8.
                    int hor = ((int)TextAlign.TA_CENTER) & align;
                    int ver = ((int)TextAlign.TA_BASELINE) & align;
                    text.HorJustify = (VdConstHorJust)hor;
                    text.VerJustify = (VdConstVerJust)ver;
                    var fontname = lf.lfFaceName;
                    FontFamily ff = null;
                    // The face name is kept if FontFamily accepts it. Otherwise the family
                    // resolved by Font.FromLogFont is used, and if that also throws the raw face
                    // name stays.
                    try
                    {
                        ff = new FontFamily(fontname);
                    }
                    catch
                    {
                    }
                    if (ff == null)
                    {
                        try
                        {
                            fontname = System.Drawing.Font.FromLogFont(lf, hdc).FontFamily.Name;
                        }
                        catch
                        {
                        }
                    }
                    // Style names encode the face and four flags with one separator after each
                    // flag. Bold Arial gives ArialBOLD____, and italic underlined Arial gives
                    // Arial_ITALIC_UNDERLINE__. Bold means weight 700 or more; the other flags
                    // must be exactly 1.
                    string shortname = fontname;
                    if (lf.lfWeight >= 700) shortname += "BOLD";
                    shortname += "_";
                    if (lf.lfItalic == 1) shortname += "ITALIC";
                    shortname += "_";
                    if (lf.lfUnderline == 1) shortname += "UNDERLINE";
                    shortname += "_";
                    if (lf.lfStrikeOut == 1) shortname += "STRIKEOUT";
                    shortname += "_";
                    vdTextstyle style = results.textstyles.Add(shortname);
                    style.Bold = (lf.lfWeight >= 700);
                    style.IsItalic = (lf.lfItalic == 1);
                    style.IsUnderLine = (lf.lfUnderline == 1);
                    style.IsStrikeOut = (lf.lfStrikeOut == 1);
                    style.FontFile = fontname;
                    text.Style = style;
                }
            }
            /// <summary>
            /// Gives each new figure layer 0, ByLayer colour and the shared SOLID line type, and
            /// gives texts the shared Standard style. The pen, fill and font helpers override these
            /// afterwards. Each call creates a new layer object named 0 rather than handing out
            /// default_layer.
            /// </summary>
            internal void SetDefaults(vdFigure fig)
            {
                fig.Layer = new vdLayer(null, "0");
                fig.PenColor = new vdColor(vdColor.ColorType.ByLayer);
                fig.LineType = default_linetype;
                if (fig is vdText) (fig as vdText).Style = default_textstyle;
            }
            /// <summary>
            /// Places a figure in drawing space using the DC's world transform combined with
            /// correct. If X and Y are scaled by about the same amount (ratio within 1e-3 of 1), or
            /// the figure is an image, the figure is transformed directly. Otherwise the figure
            /// goes into a new, uniquely named block, and an insert of that block carries the
            /// transform, so the uneven scale stays on the insert and the figure's own geometry is
            /// not reshaped.
            /// </summary>
            internal void AddFigure(vdFigure fig, EmfPlusRecordType recordType, int cpos)
            {
                var m2 = new Matrix();
                View epo;
                bool haveWorldTransform = GDI.GetWorldTransform(hdc, out epo);
                if (haveWorldTransform)
                {
                    // XFORM maps (x, y) to (eM11 x + eM21 y + eDx, eM12 x + eM22 y + eDy), which
                    // is why eM12 fills A10 and eM21 fills A01.
                    m2.A00 = epo.eM11;
                    m2.A10 = epo.eM12;
                    m2.A01 = epo.eM21;
                    m2.A11 = epo.eM22;
                    m2.A03 = epo.eDx;
                    m2.A13 = epo.eDy;

                    // Diagonal magnitudes that are almost equal are made exactly equal, keeping
                    // A11's sign: A00 = 2 with A11 = -2.0005 gives A11 = -2, so a mirrored but
                    // even scale passes the ratio test below.
                    if (Globals.AreEqual(Math.Abs(m2.A00), Math.Abs(m2.A11), 1e-3))
                    {
                        m2.A11 = m2.A11 < 0 ? -Math.Abs(m2.A00) : Math.Abs(m2.A00);
                    }
                }

                // A ratio of 1 means even scaling; a transform stretching X by 2 and Y by 1 gives
                // 2 and sends the figure through a block insert.
                var scales = Math.Abs(m2.Xdir.Length) / Math.Abs(m2.Ydir.Length);
                if (Globals.AreEqual(scales, 1, 1e-3) || fig is vdImage)
                {
                    fig.Transformby(m2 * correct);
                    results.entities.AddItem(fig);
                }
                else
                {
                    var bl = results.blocks.Add("emf_scale_" + Guid.NewGuid().ToString());
                    bl.Entities.AddItem(fig);
                    vdInsert ins = new vdInsert();
                    SetDefaults(ins);
                    ins.Block = bl;
                    ins.Transformby(m2 * correct);
                    results.entities.AddItem(ins);
                }
            }
            /// <summary>
            /// Enumeration callback for every pass. It replays the record, returns early in the
            /// replay-only passes once a header is known, and otherwise converts shape, path, clip,
            /// bitmap and text records into figures. Every return shown is true, so enumeration
            /// goes on after records it ignores or rejects.
            /// </summary>
            internal bool Parse(EmfPlusRecordType recordType, int flags, int dataSize, IntPtr data, PlayRecordCallback callbackData)
            {
                if (!header.IsEmpty)
                {
                    // Fraction of records seen: record 50 of a 200-record header reports 0.25.
                    progress.SetProgressBarPercent((double)IDCount / header.nRecords);
                }
                IDCount++;
                ENHMETARECORD emr = new ENHMETARECORD(data, dataSize);
                byte[] pJ = null;
                // The record is copied to a managed array because PlayRecord takes bytes, and the
                // bitmap case writes part of this copy into an image stream.
                if (data != IntPtr.Zero)
                {
                    pJ = new byte[dataSize];
                    Marshal.Copy(data, pJ, 0, dataSize);
                }
                // Replaying before the switch means the pen, brush, font, path and transform
                // queries below are made after this record has taken effect.
                if (!GDI.IsMono) this.Emf.PlayRecord(recordType, flags, dataSize, pJ);

                // During OpenMetafile's re-recording passes hdc is still zero, so once the header
                // is stored every record is only replayed and no figures are made.
                if (hdc == IntPtr.Zero && !header.IsEmpty) return true;

                switch (recordType)
                {
                    case EmfPlusRecordType.EmfHeader:
                        // Stored header; from now on the progress fraction is reported and the
                        // replay-only shortcut can apply.
                        header = Marshal.PtrToStructure(data, typeof(ENHMETAHEADER)) as ENHMETAHEADER;
                        break;

                    case EmfPlusRecordType.EmfPolyPolyline:
                    case EmfPlusRecordType.EmfPolyPolygon:
                    case EmfPlusRecordType.EmfPolyPolyline16:
                    case EmfPlusRecordType.EmfPolyPolygon16:
                        // Poly-polygons and poly-polylines become one polyhatch with one loop per
                        // ring. Inside a path these records are skipped, because EndPath reads the
                        // resulting path back from the DC.
                        if (!isinpath)
                        {
                            int cnt = 0;
                            vdPolyhatch pl = new vdPolyhatch();
                            SetDefaults(pl);
                            if (recordType == EmfPlusRecordType.EmfPolyPolyline16 || recordType == EmfPlusRecordType.EmfPolyPolygon16)
                            {
                                var emrpolypolylite = (EMRPOLYPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYPOLYLINE16));
                                long countsOffset = Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64();
                                // Both the counts and the points must lie inside the record before
                                // they are read. A record that fails either check is dropped and
                                // no figure is added.
                                if (!InRecord(dataSize, countsOffset, emrpolypolylite.nPolys, 4) ||
                                    !InRecord(dataSize, countsOffset + emrpolypolylite.nPolys * 4L, emrpolypolylite.cpts, Marshal.SizeOf(typeof(POINTS))))
                                    break;
                                var ict = emrpolypolylite.aPolyCounts(data);
                                var ept = emrpolypolylite.apts(data);
                                for (int i = 0; i < emrpolypolylite.nPolys; i++)
                                {
                                    vdPolyline polyline = new vdPolyline();
                                    SetDefaults(polyline);
                                    // cnt runs through the points across all rings, and the
                                    // ept.Length bound stops a count list that asks for more
                                    // points than the record holds. Counts [3, 4] take points 0-2
                                    // for the first ring and 3-6 for the second.
                                    for (int j = 0; j < ict[i] && cnt < ept.Length; j++)
                                    {
                                        polyline.VertexList.Add(ept[cnt].x, ept[cnt].y, 0, 0);
                                        cnt++;
                                    }
                                    // Each ring with two or more vertices is closed and becomes
                                    // its own loop with XOr, so a ring inside another leaves a
                                    // hole. Poly-polylines are closed the same way; rings with a
                                    // single vertex are dropped.
                                    if (polyline.VertexList.Count > 1)
                                    {
                                        polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                        pl.PolyCurves.AddItem(new vdCurves(new vdCurve[] { polyline }) { Operation = ClippingOperation.XOr });
                                    }
                                }
                            }
                            else
                            {
                                var emrpolypolylite = (EMRPOLYPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYPOLYLINE));
                                long countsOffset = Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64();
                                if (!InRecord(dataSize, countsOffset, emrpolypolylite.nPolys, 4) ||
                                    !InRecord(dataSize, countsOffset + emrpolypolylite.nPolys * 4L, emrpolypolylite.cptl, Marshal.SizeOf(typeof(POINT))))
                                    break;
                                var ict = emrpolypolylite.aPolyCounts(data);
                                var ept = emrpolypolylite.apts(data);
                                for (int i = 0; i < emrpolypolylite.nPolys; i++)
                                {
                                    vdPolyline polyline = new vdPolyline();
                                    SetDefaults(polyline);
                                    for (int j = 0; j < ict[i] && cnt < ept.Length; j++)
                                    {
                                        polyline.VertexList.Add(ept[cnt].X, ept[cnt].Y, 0, 0);
                                        cnt++;
                                    }
                                    if (polyline.VertexList.Count > 1)
                                    {
                                        polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                        pl.PolyCurves.AddItem(new vdCurves(new vdCurve[] { polyline }) { Operation = ClippingOperation.XOr });
                                    }
                                }
                            }
                            // Only the polygon variants take the brush fill. The pen is applied
                            // after AddFigure has placed the figure, so the width is not
                            // transformed a second time.
                            if (recordType == EmfPlusRecordType.EmfPolyPolygon || recordType == EmfPlusRecordType.EmfPolyPolygon16)
                                updateCurrentFill(hdc, pl, false);
                            AddFigure(pl, recordType, IDCount);
                            updateCurrentPen(hdc, pl);
                        }
                        break;

                    // Saves only the current position; other DC state is restored by the replayed
                    // record itself.
                    case EmfPlusRecordType.EmfSaveDC:
                        is_save = true;
                        s_curPos = curPos;
                        break;
                    // Only a matching SaveDC restores the position and leaves path mode; an
                    // unmatched RestoreDC changes nothing but the flag.
                    case EmfPlusRecordType.EmfRestoreDC:
                        if (is_save)
                        {
                            isinpath = false;
                            curPos = s_curPos;
                        }
                        is_save = false;
                        break;

                    case EmfPlusRecordType.EmfAngleArc:
                        if (!isinpath)
                        {
                            // Fields by position: centre x, centre y, radius, then the start and
                            // sweep angles stored as 32-bit floats. BitConverter reinterprets
                            // those from the integer bits before the degrees become radians.
                            int cx = emr[0];
                            int cy = emr[1];
                            int r = emr[2];
                            double StartAngle = BitConverter.ToSingle(BitConverter.GetBytes(emr[3]), 0) * Math.PI / 180.0;
                            double SweepAngle = BitConverter.ToSingle(BitConverter.GetBytes(emr[4]), 0) * Math.PI / 180.0;
                            vdArc arc = new vdArc();
                            SetDefaults(arc);
                            arc.Center = new gPoint(cx, cy, 0);
                            arc.Radius = r;
                            // Angles are negated and ordered so start never exceeds end: start 30
                            // with sweep -60 spans 30 to -30 degrees and becomes StartAngle -30
                            // and EndAngle 30, in radians.
                            arc.StartAngle = -Math.Max(StartAngle, StartAngle + SweepAngle);
                            arc.EndAngle = -Math.Min(StartAngle, StartAngle + SweepAngle);
                            AddFigure(arc, recordType, IDCount);
                            updateCurrentPen(hdc, arc);
                        }
                        break;
                    case EmfPlusRecordType.EmfEllipse:
                        if (!isinpath)
                        {
                            // Bounding box left, top, right, bottom; a record shorter than four
                            // fields reads the missing ones as 0.
                            int L = emr[0];
                            int T = emr[1];
                            int R = emr[2];
                            int B = emr[3];
                            vdEllipse ellipse = new vdEllipse();
                            SetDefaults(ellipse);
                            // Integer division truncates the centre and half-axes. Box 0, 0, 100,
                            // 40 gives centre (50, 20), major 50 and minor 20, while a right edge
                            // of 5 with left 0 gives centre x 2.
                            ellipse.Center = new gPoint((L + R) / 2, (T + B) / 2, 0);
                            ellipse.MajorLength = Math.Max((R - L) / 2, (B - T) / 2);
                            ellipse.MinorLength = Math.Min((R - L) / 2, (B - T) / 2);
                            updateCurrentFill(hdc, ellipse, false);
                            AddFigure(ellipse, recordType, IDCount);
                            updateCurrentPen(hdc, ellipse);
                        }
                        break;
                    case EmfPlusRecordType.EmfRectangle:
                    case EmfPlusRecordType.EmfRoundRect:
                        if (!isinpath)
                        {
                            // Only the four bounds are read, so a RoundRect produces the same
                            // square-cornered outline as a Rectangle.
                            int L = emr[0];
                            int T = emr[1];
                            int R = emr[2];
                            int B = emr[3];
                            vdPolyline rect = new vdPolyline();
                            SetDefaults(rect);
                            // Five vertices, the last repeating the first, trace bottom-left,
                            // bottom-right, top-right and top-left in metafile coordinates.
                            rect.VertexList.Add(L, B, 0, 0);
                            rect.VertexList.Add(R, B, 0, 0);
                            rect.VertexList.Add(R, T, 0, 0);
                            rect.VertexList.Add(L, T, 0, 0);
                            rect.VertexList.Add(L, B, 0, 0);
                            updateCurrentFill(hdc, rect, false);
                            AddFigure(rect, recordType, IDCount);
                            updateCurrentPen(hdc, rect);
                        }
                        break;
                    case EmfPlusRecordType.EmfRoundArc:
                        if (!isinpath)
                        {
                            // Bounding box followed by the points that fix the rays where the arc
                            // starts and ends.
                            int L = emr[0];
                            int T = emr[1];
                            int R = emr[2];
                            int B = emr[3];
                            int Xstart = emr[4];
                            int Ystart = emr[5];
                            int Xend = emr[6];
                            int Yend = emr[7];
                            vdEllipse ellipse = new vdEllipse();
                            SetDefaults(ellipse);
                            ellipse.Center = new gPoint((L + R) / 2, (T + B) / 2, 0);
                            ellipse.MajorLength = Math.Max((R - L) / 2, (B - T) / 2);
                            ellipse.MinorLength = Math.Min((R - L) / 2, (B - T) / 2);
                            gPoint center = new gPoint(ellipse.Center);
                            gPoint start = new gPoint(Xstart, Ystart, 0);
                            gPoint end = new gPoint(Xend, Yend, 0);
                            // Angles are measured from the centre to the two points. They are
                            // swapped when the DC's arc direction is not clockwise.
                            if (GDI.GetArcDirection(hdc) == MiviTro.Render.GDIDraw.GDI.ARCDIRECTION.AD_CLOCKWISE)
                            {
                                ellipse.StartAngle = center.GetAngle(start);
                                ellipse.EndAngle = center.GetAngle(end);
                            }
                            else
                            {
                                ellipse.StartAngle = center.GetAngle(end);
                                ellipse.EndAngle = center.GetAngle(start);
                            }
                            AddFigure(ellipse, recordType, IDCount);
                            updateCurrentPen(hdc, ellipse);
                        }
                        break;

                    case EmfPlusRecordType.EmfMoveToEx:
                        // Sets the current position even inside a path, so lines and ...To records
                        // after the path start from it.
                        curPos = new gPoint(emr[0], emr[1], 0);
                        break;
                    case EmfPlusRecordType.EmfLineTo:
                        if (!isinpath)
                        {
                            // A LineTo before any MoveToEx has no start point and is skipped;
                            // otherwise the line's end becomes the new current position.
                            if (curPos == null) break;
                            gPoint curpos = new gPoint(emr[0], emr[1], 0);
                            vdLine line = new vdLine(null, curPos, curpos);
                            SetDefaults(line);
                            curPos = curpos;
                            AddFigure(line, recordType, IDCount);
                            updateCurrentPen(hdc, line);
                        }
                        break;
                    case EmfPlusRecordType.EmfBeginPath:
                        // Starting a path drops the previous path outline, so a later fill or
                        // stroke record cannot reuse a stale one.
                        isinpath = true;
                        plHatch = null;
                        break;
                    case EmfPlusRecordType.EmfEndPath:
                        {
                            if (isinpath)
                            {
                                isinpath = false;
                                // Converts the DC's path into a polyhatch with one loop per
                                // figure. Drawing records inside the path were skipped, so this is
                                // the only place their geometry is read.
                                POINT cur = new POINT(0, 0);
                                int cntbezcnt = 0;
                                POINT[] posptl = null;
                                byte[] bptType = null;
                                int cptl = 0;
                                // The first call with no buffers returns the point count, and the
                                // second fills arrays of that size; a count of 0 or an error
                                // leaves plHatch null.
                                cptl = GDI.GetPath(hdc, posptl, bptType, cptl);
                                if (cptl > 0)
                                {
                                    posptl = new POINT[cptl];
                                    bptType = new byte[cptl];
                                    cptl = GDI.GetPath(hdc, posptl, bptType, cptl);
                                }
                                if (cptl > 0)
                                {
                                    plHatch = new vdPolyhatch();
                                    SetDefaults(plHatch);
                                    int i;
                                    vdPolyline polyline = null;
                                    for (i = 0; i < cptl; i++)
                                    {
                                        // A move starts a new polyline and hands the unfinished
                                        // one, if any, to the hatch as an open loop.
                                        if (bptType[i] == (int)PathTypes.PT_MOVETO)
                                        {
                                            if (polyline != null) plHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { polyline }));
                                            polyline = new vdPolyline();
                                            SetDefaults(polyline);
                                            polyline.VertexList.Add(posptl[i].X, posptl[i].Y, 0, 0);
                                            cur = posptl[i];
                                            cntbezcnt = 1;
                                        }
                                        else if ((bptType[i] & (int)PathTypes.PT_LINETO) != 0)
                                        {
                                            // A line point extends the current polyline and resets
                                            // the Bézier count to 1, counting the point itself as
                                            // the start of any following curve.
                                            if (polyline != null) polyline.VertexList.Add(posptl[i].X, posptl[i].Y, 0, 0);
                                            cur = posptl[i];
                                            cntbezcnt = 1;
                                        }
                                        else if ((bptType[i] & (int)PathTypes.PT_BEZIERTO) != 0)
                                        {
                                            // Bézier points come in threes after a start point.
                                            // The count goes 1, 2, 3, 4, and at 4 the curve from
                                            // cur through points i-2 and i-1 to point i is sampled
                                            // and its end point added.
                                            cntbezcnt++;
                                            if (cntbezcnt == 4)
                                            {
                                                if (polyline != null)
                                                {
                                                    polyline.VertexList.AddRange(
                                                        getBezierPoints(cur, posptl[i - 2], posptl[i - 1], posptl[i]));
                                                    cur = posptl[i];
                                                    cntbezcnt = 1;
                                                    polyline.VertexList.Add(cur.X, cur.Y, 0, 0);
                                                }
                                            }
                                        }
                                        else
                                        {
                                            cntbezcnt = 0;
                                        }
                                        // A close flag can sit on a line or Bézier point. It
                                        // closes the current polyline, files it as a loop, and
                                        // clears it, so further line points are ignored until the
                                        // next move.
                                        if ((bptType[i] & (int)PathTypes.PT_CLOSEFIGURE) != 0)
                                        {
                                            if (polyline != null)
                                            {
                                                cur.X = (int)polyline.VertexList.Last().x;
                                                cur.Y = (int)polyline.VertexList.Last().y;
                                                polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                                plHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { polyline }));
                                                polyline = null;
                                            }
                                        }
                                    }
                                    // A last figure without a close flag is kept as an open loop.
                                    if (polyline != null) plHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { polyline }));
                                    polyline = null;
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfFillPath:
                    case EmfPlusRecordType.EmfStrokeAndFillPath:
                    case EmfPlusRecordType.EmfStrokePath:
                        if (plHatch != null)
                        {
                            // The stored path is cloned, so the same outline stays available for a
                            // stroke after a fill or for a later clip-path selection.
                            vdPolyhatch pl = plHatch.Clone(null) as vdPolyhatch;
                            if (recordType == EmfPlusRecordType.EmfFillPath || recordType == EmfPlusRecordType.EmfStrokeAndFillPath)
                                updateCurrentFill(hdc, pl, false);
                            AddFigure(pl, recordType, IDCount);
                            updateCurrentPen(hdc, pl);
                        }
                        break;
                    case EmfPlusRecordType.EmfBitBlt:
                    case EmfPlusRecordType.EmfStretchBlt:
                    case EmfPlusRecordType.EmfSetDIBitsToDevice:
                    case EmfPlusRecordType.EmfStretchDIBits:
                        {
                            int xDest = 0;
                            int yDest = 0;
                            int cxSrc = 0;
                            int cySrc = 0;
                            int offBmiSrc = 0;
                            int bitSize = 0;
                            // Each bitmap record contributes its destination position and size,
                            // the offset of its BITMAPINFO and the size of its pixel bits. The
                            // header, palette and pixels that follow in the record are reused
                            // unchanged as an image file.
                            if (recordType == EmfPlusRecordType.EmfSetDIBitsToDevice)
                            {
                                var emrsetdibitstodevice = (EMRSETDIBITSTODEVICE)Marshal.PtrToStructure(data, typeof(EMRSETDIBITSTODEVICE));
                                xDest = emrsetdibitstodevice.xDest;
                                yDest = emrsetdibitstodevice.yDest;
                                cxSrc = emrsetdibitstodevice.cxSrc;
                                cySrc = emrsetdibitstodevice.cySrc;
                                offBmiSrc = emrsetdibitstodevice.offBmiSrc;
                                bitSize = emrsetdibitstodevice.cbBitsSrc;
                            }
                            else if (recordType == EmfPlusRecordType.EmfStretchDIBits)
                            {
                                var emrstretchdibits = (EMRSTRETCHDIBITS)Marshal.PtrToStructure(data, typeof(EMRSTRETCHDIBITS));
                                xDest = emrstretchdibits.xDest;
                                yDest = emrstretchdibits.yDest;
                                cxSrc = emrstretchdibits.cxDest;
                                cySrc = emrstretchdibits.cyDest;
                                offBmiSrc = emrstretchdibits.offBmiSrc;
                                bitSize = emrstretchdibits.cbBitsSrc;
                            }
                            else if (recordType == EmfPlusRecordType.EmfBitBlt)
                            {
                                var emrbitblt = (EMRBITBLT)Marshal.PtrToStructure(data, typeof(EMRBITBLT));
                                xDest = emrbitblt.xDest;
                                yDest = emrbitblt.yDest;
                                cxSrc = emrbitblt.cxDest;
                                cySrc = emrbitblt.cyDest;
                                offBmiSrc = emrbitblt.offBmiSrc;
                                bitSize = emrbitblt.cbBitsSrc;
                            }
                            else if (recordType == EmfPlusRecordType.EmfStretchBlt)
                            {
                                var emrstretchbit = (EMRSTRETCHBLT)Marshal.PtrToStructure(data, typeof(EMRSTRETCHBLT));
                                xDest = emrstretchbit.xDest;
                                yDest = emrstretchbit.yDest;
                                cxSrc = emrstretchbit.cxDest;
                                cySrc = emrstretchbit.cyDest;
                                offBmiSrc = emrstretchbit.offBmiSrc;
                                bitSize = emrstretchbit.cbBitsSrc;
                            }
                            else
                            {
                                break;
                            }
                            // The BITMAPINFO must lie inside the record; offBmiSrc counts from the
                            // record start, hence the 8-byte shift.
                            if (!InRecord(dataSize, offBmiSrc - 8L, 1, Marshal.SizeOf(typeof(BITMAPINFO))))
                                break;
                            BITMAPINFO infoheader = (BITMAPINFO)Marshal.PtrToStructure(new IntPtr(data.ToInt64() + offBmiSrc-8), typeof(BITMAPINFO));
                            // Estimated minimum record size: stride times height for the pixels, 4
                            // bytes per palette entry, plus a fixed amount. Records smaller than
                            // this are skipped without an image.
                            var aktmem = GDI.IMAGE_STRIDE_WIDTH(
                                    infoheader.bmiHeader.biWidth,
                                    infoheader.bmiHeader.biBitCount) *
                                infoheader.bmiHeader.biHeight +
                                infoheader.bmiHeader.biClrUsed * 4 + 40 + 72;
                            if (dataSize >= aktmem)
                            {
                                MemoryStream str = new MemoryStream();
                                BinaryWriter bw = new BinaryWriter(str);
                                // A 14-byte file header is written before the copied data: a
                                // 2-byte marker, the total file length, two zero shorts, and the
                                // offset of the pixel bits, which are the last bitSize bytes of
                                // the record.
                                bw.Write((short)19778);
                                bw.Write((14 + dataSize - (offBmiSrc - 8)));
                                bw.Write((short)0);
                                bw.Write((short)0);
                                bw.Write((14 + dataSize - bitSize - (offBmiSrc - 8)));
                                // Example: offBmiSrc 80, dataSize 1000 and bitSize 800 copy 928
                                // bytes from index 72. The header gives a length of 14 + 928 = 942
                                // and a bits offset of 14 + 1000 - 800 - 72 = 142, that is 14
                                // header bytes plus 128 bytes of bitmap info.
                                bw.Write(pJ, offBmiSrc - 8, dataSize - (offBmiSrc - 8));
                                bw.Flush();
                                bw.Seek(0, SeekOrigin.Begin);
                                vdImageDef imgdef = new vdImageDef(null, "emf_" + Guid.NewGuid().ToString());

                                // MemoryStream.GetBuffer returns the whole internal array, which
                                // can be longer than the bytes written.
                                imgdef.InternalSetBytes(new ByteArray(str.GetBuffer()));
                                bw.Close();
                                imgdef.Transparency = Transparency;
                                // A one-bit image whose second palette colour equals the
                                // transparency colour is dropped before it is added to the images
                                // collection.
                                if (Transparency != Color.Empty && 
                                    infoheader.bmiHeader.biBitCount == 1)
                                {
                                    Color[] pcols = imgdef.Image.GetPaletteColor();
                                    if (pcols != null && pcols.Length == 2 && pcols[1].ToArgb() == Transparency.ToArgb()) break;
                                }
                                results.images.AddItem(imgdef);
                                // With a clip set, the bitmap becomes an image fill of a copy of
                                // the clip outline, with no boundary drawn, instead of a rectangle
                                // placed at the destination.
                                if (plHatch_clip != null)
                                {
                                    vdPolyhatch plHatchimg = plHatch_clip.Clone(null) as vdPolyhatch;
                                    plHatchimg.HatchProperties =
                                        new vdHatchProperties(VdConstFill.VdFillModeImage);
                                    plHatchimg.HatchProperties.DrawBoundary = false;
                                    plHatchimg.HatchProperties.HatchImage = imgdef;
                                    AddFigure(plHatchimg, recordType, IDCount);
                                }
                                else
                                {
                                    vdImage img = new vdImage();
                                    SetDefaults(img);
                                    img.ImageDefinition = imgdef;
                                    img.Display = VdConstImg.VdImageWithClipNoBorder;
                                    if (Transparency != Color.Empty)
                                    {
                                        img.Display |= VdConstImg.VdImageTransparent;
                                    }
                                    img.KeepAspect = false;
                                    // A negative height with the insertion point on the opposite
                                    // edge: xDest 10, yDest 20 and height 30 give insertion (10,
                                    // 50) and height -30. KeepAspect is off so the width and
                                    // height are used as given.
                                    img.Width = cxSrc;
                                    img.Height = (cySrc) * -1;
                                    img.InsertionPoint = new gPoint(xDest, yDest + (cySrc), 0);
                                    AddFigure(img, recordType, IDCount);
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfExtTextOutA:
                    case EmfPlusRecordType.EmfExtTextOutW:
                        if (!isinpath)
                        {
                            EMREXTTEXTOUTA emrexttextouta = (EMREXTTEXTOUTA)Marshal.PtrToStructure(data, typeof(EMREXTTEXTOUTA));
                            // The string must fit inside the record: nChars bytes for the ANSI
                            // record, twice that for the wide one, starting at offString less the
                            // 8-byte prefix.
                            if (!InRecord(dataSize, emrexttextouta.emrtext.offString - 8L, emrexttextouta.emrtext.nChars,
                                    recordType == EmfPlusRecordType.EmfExtTextOutA ? 1 : 2))
                                break;
                            vdText text = new vdText();
                            SetDefaults(text);
                            if (recordType == EmfPlusRecordType.EmfExtTextOutA)
                                text.TextString = Marshal.PtrToStringAnsi(new IntPtr(data.ToInt64() + emrexttextouta.emrtext.offString - 8), emrexttextouta.emrtext.nChars);
                            else
                                text.TextString = Marshal.PtrToStringUni(new IntPtr(data.ToInt64() + emrexttextouta.emrtext.offString - 8), emrexttextouta.emrtext.nChars);
                            getcurrentFontStyle(hdc, text);
                            text.InsertionPoint = new gPoint(emrexttextouta.emrtext.ptlReference.X, emrexttextouta.emrtext.ptlReference.Y, 0);
                            text.ExtrusionVector = new MiviTro.Geometry.Vector(0, 0, -1);
                            text.Rotation += Math.PI;
                            AddFigure(text, recordType, IDCount);
                            updateCurrentPen(hdc, text);
                        }
                        break;

                    case EmfPlusRecordType.EmfSmallTextOut:
                        if (!isinpath)
                        {
                            EMRSMALLTEXTOUTA emrsmalltextouta = (EMRSMALLTEXTOUTA)Marshal.PtrToStructure(data, typeof(EMRSMALLTEXTOUTA));
                            // The characters start at cString, or 16 bytes later when a clip
                            // rectangle precedes them; the ANSI flag picks one or two bytes per
                            // character for both the bounds check and the read.
                            long textOffset = Marshal.OffsetOf(typeof(EMRSMALLTEXTOUTA), "cString").ToInt64() +
                                ((emrsmalltextouta.fOptions & TextOptions.SMALLTEXT_TYPE_WITHOUT_CLIP) == TextOptions.SMALLTEXT_TYPE_WITHOUT_CLIP ? 0 : Marshal.SizeOf(typeof(RECTL)));
                            if (!InRecord(dataSize, textOffset, emrsmalltextouta.nChars,
                                    (emrsmalltextouta.fOptions & TextOptions.SMALLTEXT_TYPE_ANSI) == TextOptions.SMALLTEXT_TYPE_ANSI ? 1 : 2))
                                break;
                            vdText text = new vdText();
                            SetDefaults(text);
                            if ((emrsmalltextouta.fOptions & TextOptions.SMALLTEXT_TYPE_ANSI) == TextOptions.SMALLTEXT_TYPE_ANSI)
                                text.TextString =
                                    Marshal.PtrToStringAnsi(
                                        new IntPtr(data.ToInt64() + textOffset),
                                        emrsmalltextouta.nChars);
                            else
                                text.TextString = Marshal.PtrToStringUni(new IntPtr(
                                    data.ToInt64() + textOffset), emrsmalltextouta.nChars);
                            getcurrentFontStyle(hdc, text);
                            text.InsertionPoint = new gPoint(emrsmalltextouta.ptlReference.X, emrsmalltextouta.ptlReference.Y, 0);
                            text.ExtrusionVector = new MiviTro.Geometry.Vector(0, 0, -1);
                            text.Rotation += Math.PI;
                            AddFigure(text, recordType, IDCount);
                            updateCurrentPen(hdc, text);
                        }
                        break;

                    // Records with no conversion here; they are still replayed above, so any DC
                    // state they set stays in effect.
                    case EmfPlusRecordType.EmfForceUfiMapping:
                    case EmfPlusRecordType.EmfNamedEscpae:
                    case EmfPlusRecordType.EmfColorCorrectPalette:
                    case EmfPlusRecordType.EmfSetIcmProfileA:
                    case EmfPlusRecordType.EmfSetIcmProfileW:
                    case EmfPlusRecordType.EmfAlphaBlend:
                    case EmfPlusRecordType.EmfSetLayout:
                    case EmfPlusRecordType.EmfTransparentBlt:
                    case EmfPlusRecordType.EmfReserved117:
                    case EmfPlusRecordType.EmfGradientFill:
                    case EmfPlusRecordType.EmfSetLinkedUfis:
                    case EmfPlusRecordType.EmfSetTextJustification:
                    case EmfPlusRecordType.EmfColorMatchToTargetW:
                    case EmfPlusRecordType.EmfCreateColorSpaceW:
                        {
                            break;
                        }

                    case EmfPlusRecordType.EmfPolyBezier16:
                    case EmfPlusRecordType.EmfPolyBezierTo16:
                    case EmfPlusRecordType.EmfPolyBezierTo:
                    case EmfPlusRecordType.EmfPolyline16:
                    case EmfPlusRecordType.EmfPolylineTo16:
                    case EmfPlusRecordType.EmfPolyLineTo:
                    case EmfPlusRecordType.EmfPolyBezier:
                    case EmfPlusRecordType.EmfPolyline:
                    case EmfPlusRecordType.EmfPolygon:
                    case EmfPlusRecordType.EmfPolygon16:
                        if (!isinpath)
                        {
                            // The ...To variants start at the current position and are skipped
                            // while none exists.
                            if ((
                                    recordType == EmfPlusRecordType.EmfPolyBezierTo16 ||
                                    recordType == EmfPlusRecordType.EmfPolyBezierTo ||
                                    recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                                    recordType == EmfPlusRecordType.EmfPolyLineTo) && curPos == null) break;
                            vdPolyline polyline = new vdPolyline();
                            SetDefaults(polyline);
                            if (recordType == EmfPlusRecordType.EmfPolyBezier16)
                            {
                                var pb = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                                if (pb.cpts < 1 || !InRecord(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64(), pb.cpts, Marshal.SizeOf(typeof(POINTS))))
                                    break;
                                var ept = pb.apts(data);
                                var c1 = ept[0];
                                // The first point is the start and each following triple is one
                                // curve. With 7 points, i = 1 samples points 0-3 and i = 4 samples
                                // points 3-6; at i = 7 the loop stops, and the final end point is
                                // then added.
                                for (int i = 1; i < pb.cpts - 2; i += 3)
                                {
                                    polyline.VertexList.AddRange(
                                        getBezierPoints(c1, ept[i], ept[i + 1], ept[i + 2]));
                                    c1 = ept[i + 2];
                                }
                                polyline.VertexList.Add(c1.x, c1.y, 0, 0);
                            }
                            else if (recordType == EmfPlusRecordType.EmfPolyBezier)
                            {
                                var pb = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                                if (pb.cptl < 1 || !InRecord(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64(), pb.cptl, Marshal.SizeOf(typeof(POINT))))
                                    break;
                                var ept = pb.aptl(data);
                                var c1 = ept[0];
                                for (int i = 1; i < pb.cptl - 2; i += 3)
                                {
                                    polyline.VertexList.AddRange(
                                        getBezierPoints(c1, ept[i], ept[i + 1], ept[i + 2]));
                                    c1 = ept[i + 2];
                                }
                                polyline.VertexList.Add(c1.X, c1.Y, 0, 0);
                            }
                            else if (recordType == EmfPlusRecordType.EmfPolyBezierTo16)
                            {
                                var pb = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                                if (!InRecord(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64(), pb.cpts, Marshal.SizeOf(typeof(POINTS))))
                                    break;
                                var ept = pb.apts(data);
                                // PolyBezierTo curves start at the current position, cut to 16
                                // bits for the POINTS overload, and the triples begin at index 0:
                                // 6 points give curves at i = 0 and i = 3.
                                var c1 = new POINTS { x = (short)curPos.x, y = (short)curPos.y };
                                for (int i = 0; i < pb.cpts - 2; i += 3)
                                {
                                    polyline.VertexList.AddRange(
                                        getBezierPoints(c1, ept[i], ept[i + 1], ept[i + 2]));
                                    c1 = ept[i + 2];
                                }
                                polyline.VertexList.Add(c1.x, c1.y, 0, 0);
                            }
                            else if (recordType == EmfPlusRecordType.EmfPolyBezierTo)
                            {
                                var pb = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                                if (!InRecord(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64(), pb.cptl, Marshal.SizeOf(typeof(POINT))))
                                    break;
                                var ept = pb.aptl(data);
                                var c1 = new POINT((int)curPos.x, (int)curPos.y);
                                for (int i = 0; i < pb.cptl - 2; i += 3)
                                {
                                    polyline.VertexList.AddRange(
                                        getBezierPoints(c1, ept[i], ept[i + 1], ept[i + 2]));
                                    c1 = ept[i + 2];
                                }
                                polyline.VertexList.Add(c1.X, c1.Y, 0, 0);
                            }
                            else
                            {
                                // PolylineTo starts with the current position as its first vertex,
                                // so a record with no points still gives a one-vertex polyline.
                                if (recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                                    recordType == EmfPlusRecordType.EmfPolyLineTo)
                                {
                                    polyline.VertexList.Add(curPos);
                                }
                                if (recordType == EmfPlusRecordType.EmfPolyline16 ||
                                    recordType == EmfPlusRecordType.EmfPolygon16 ||
                                    recordType == EmfPlusRecordType.EmfPolylineTo16)
                                {
                                    var hepl = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                                    if (!InRecord(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64(), hepl.cpts, Marshal.SizeOf(typeof(POINTS))))
                                        break;
                                    var ept = hepl.apts(data);
                                    for (int i = 0; i < hepl.cpts; i++)
                                    {
                                        polyline.VertexList.Add(ept[i].x, ept[i].y, 0, 0);
                                    }
                                }
                                else
                                {
                                    var hepl = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                                    if (!InRecord(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64(), hepl.cptl, Marshal.SizeOf(typeof(POINT))))
                                        break;
                                    var ept = hepl.aptl(data);
                                    for (int i = 0; i < hepl.cptl; i++)
                                    {
                                        polyline.VertexList.Add(ept[i].X, ept[i].Y, 0, 0);
                                    }
                                }
                            }
                            // A polyline whose last vertex meets its first is flagged closed.
                            // Polygons are always closed and take the brush fill.
                            if (polyline.VertexList.Count > 0)
                            {
                                if (polyline.VertexList.IsClosed())
                                {
                                    polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                }
                                if (recordType == EmfPlusRecordType.EmfPolygon16 ||
                                    recordType == EmfPlusRecordType.EmfPolygon)
                                {
                                    updateCurrentFill(hdc, polyline, false);
                                    polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                }
                                AddFigure(polyline, recordType, IDCount);
                                updateCurrentPen(hdc, polyline);
                                // Only the ...To records move the current position, to the last
                                // vertex added; plain polylines and polygons leave it unchanged.
                                if (
                                    recordType == EmfPlusRecordType.EmfPolyBezierTo16 ||
                                    recordType == EmfPlusRecordType.EmfPolyBezierTo ||
                                    recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                                    recordType == EmfPlusRecordType.EmfPolyLineTo)
                                {
                                    curPos = polyline.VertexList.Last().AsgPoint();
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfSelectClipPath:
                        // With no stored path the clip is cleared. Otherwise RGN_COPY replaces the
                        // clip with a copy of the path, and every other mode adds each path loop
                        // to the existing clip, or to a new one, with that mode's operation.
                        if (plHatch == null)
                        {
                            plHatch_clip = null;
                        }
                        else
                        {
                            var eventdata = (EMRSELECTCLIPPATH)Marshal.PtrToStructure(data, typeof(EMRSELECTCLIPPATH));
                            if (eventdata.iMode == CombineRgn.RGN_COPY)
                            {
                                plHatch_clip = plHatch.Clone(null) as vdPolyhatch;
                            }
                            else
                            {
                                // AND maps to Intersection, OR to Union, DIFF to Difference and
                                // XOR to XOr; a mode outside these stays XOr.
                                ClippingOperation op = ClippingOperation.XOr;
                                switch (eventdata.iMode)
                                {
                                    case CombineRgn.RGN_AND:
                                        op = ClippingOperation.Intersection;
                                        break;
                                    case CombineRgn.RGN_COPY:
                                        op = ClippingOperation.Union;
                                        break;
                                    case CombineRgn.RGN_DIFF:
                                        op = ClippingOperation.Difference;
                                        break;
                                    case CombineRgn.RGN_OR:
                                        op = ClippingOperation.Union;
                                        break;
                                    case CombineRgn.RGN_XOR:
                                        op = ClippingOperation.XOr;
                                        break;
                                }
                                if (plHatch_clip == null)
                                {
                                    plHatch_clip = new vdPolyhatch();
                                    SetDefaults(plHatch_clip);
                                }
                                foreach (vdCurves curves in plHatch.PolyCurves)
                                {
                                    vdCurves loop = curves.Clone();
                                    loop.Operation = op;
                                    plHatch_clip.PolyCurves.AddItem(loop);
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfExtSelectClipRgn:
                        // Region clips are not modelled; selecting one drops any path-based clip
                        // so later bitmaps are placed as plain images.
                        plHatch_clip = null;
                        break;

                    case EmfPlusRecordType.EmfFillRgn:
                        {
                            var fillrgn = (EMRFILLRGN)Marshal.PtrToStructure(data, typeof(EMRFILLRGN));
                            var regdata = fillrgn.RgnData;
                            // Every rectangle of the region must lie inside the record, starting
                            // where RGNDATA.Buffer sits; otherwise no figure is added.
                            if (!InRecord(dataSize, Marshal.SizeOf(typeof(EMRFILLRGN)) - IntPtr.Size, regdata.rdh.nCount, Marshal.SizeOf(typeof(RECTL))))
                                break;
                            vdPolyfaceHatched polyface = new vdPolyfaceHatched();
                            SetDefaults(polyface);

                            gPoints vl = new gPoints();
                            Int32Array fl = new Int32Array();
                            for (int i = 0; i < regdata.rdh.nCount; i++)
                            {
                                int recsize = Marshal.SizeOf(typeof(RECTL));
                                var rectl =
                                    (RECTL)
                                        Marshal.PtrToStructure(
                                            new IntPtr(data.ToInt64() +
                                                       Marshal.SizeOf(typeof(EMRFILLRGN)) -
                                                       IntPtr.Size + i * recsize), typeof(RECTL));
                                int left = rectl.left;
                                int top = rectl.top;
                                int right = rectl.right;
                                int bottom = rectl.bottom;
                                // Each rectangle adds four vertices and one face of 1-based vertex
                                // numbers ended by -1: the first gives 1, 2, 3, 4, -1 and the
                                // second 5, 6, 7, 8, -1.
                                int facecnt = vl.Count + 1;
                                fl.Add(facecnt); facecnt++;
                                fl.Add(facecnt); facecnt++;
                                fl.Add(facecnt); facecnt++;
                                fl.Add(facecnt);
                                fl.Add(-1);
                                vl.Add(left, bottom, 0);
                                vl.Add(right, bottom, 0);
                                vl.Add(right, top, 0);
                                vl.Add(left, top, 0);
                            }
                            polyface.VertexList = vl;
                            polyface.FaceList = fl;
                            AddFigure(polyface, recordType, IDCount);

                            // The pen is applied first; a brush that is not BS_NULL then gives the
                            // region the SOLID pattern and sets PenColor again to the brush
                            // colour.
                            updateCurrentPen(hdc, polyface);
                            var lb = CurBrush(hdc);
                            if (lb.lbStyle != (uint)BrushStyles.BS_NULL)
                            {
                                polyface.HatchPattern = default_hapattern;
                                polyface.PenColor = AsvdColor(lb.lbColor);
                            }
                        }
                        break;
                }
                return true;
            }

        }
    }
}

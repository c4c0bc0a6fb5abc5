/*
 * Imports an enhanced metafile into a drawing document by replaying its records through GDI+ and
 * turning the drawing records into CAD entities. ParseEmfRecord.Enumerate creates a memory device
 * context and enumerates the metafile with Parse as the callback. Parse first replays each record
 * on that context, then reads the pen, brush, font, world transform and path back from it, and
 * decodes the record payload through the sequential-layout structs below into polylines, hatches,
 * arcs, ellipses, text and images. Each figure passes through AddFigure, which applies the world
 * transform and a Y flip, and is staged in a private collection that moves into the model only
 * after enumeration. Cross-record state (current position, open path, clip path, saved position)
 * lives in fields that Clear resets before each run.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Render.GDIDraw;

namespace OpenVDF
{
    /// <summary>
    /// Only groups the record layouts, GDI constants and the parser; the outer class holds no state
    /// of its own.
    /// </summary>
    class OpenEmf
    {
        public OpenEmf()
        {

        }

        /// <summary>
        /// Metafile header from its bounds onward. The record type and size come first in the file,
        /// but the callback's data pointer starts after them, so this layout begins at rclBounds.
        /// Being a class, each PtrToStructure call yields a new instance that replaces the parser's
        /// header field.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public class ENHMETAHEADER
        {
            public int rclBounds_left;    
            public int rclBounds_top;     
            public int rclBounds_right;   
            public int rclBounds_bottom;  

            public int rclFrame_left;     
            public int rclFrame_top;      
            public int rclFrame_right;    
            public int rclFrame_bottom;   

            /// <summary>
            /// Zero only in a freshly constructed instance; once the header record is copied in it
            /// holds the file signature, and IsEmpty depends on that.
            /// </summary>
            public int dSignature;       
            public int nVersion; 

            public int nBytes;          
 
            /// <summary>
            /// Total record count, used by Parse as the denominator of the progress percentage.
            /// </summary>
            public int nRecords;         
            public short nHandles;      
            public short sReserved;      
            public int nDescription;      
            public int offDescription;    
            public int nPalEntries;      
            public int szlDevice_cx;      
            public int szlDevice_cy;      
            public int szlMillimeters_cx; 
            public int szlMillimeters_cy; 
            public int cbPixelFormat;     
            public int offPixelFormat;    
            public int bOpenGL;    

            /// <summary>
            /// True until the header record has been parsed. Parse and AddFigure use it to tell
            /// whether the header has been seen.
            /// </summary>
            public bool IsEmpty
            {
                get
                {
                    return dSignature == 0;
                }
            }
        }

        /// <summary>
        /// Views one record's payload as 32-bit integers so the simple records (ellipse, rectangle,
        /// arc, move, line, background colour) can be read by slot number.
        /// </summary>
        class ENHMETARECORD
        {
            IntPtr m_ptr = IntPtr.Zero;
            int dataSize = 0;
            int[] items = null;
            public ENHMETARECORD(IntPtr ptr,int datasize)
            {
                m_ptr = ptr;
                dataSize = datasize;
            }
            int[] Items
            {
                get
                {
                    // The copy is made once on first access and cached; every later index read
                    // uses the same array.
                    if (items != null) return items;
                    // Integer division drops trailing bytes, e.g. a 10-byte payload gives 2 ints.
                    // An empty payload gives an empty array, and no copy is attempted.
                    int n = dataSize / sizeof(int);
                    items = new int[n];
                    if (n > 0) Marshal.Copy(m_ptr, items, 0, n);
                    return items;
                }
            }
            public int this[int index]
            {
                get
                {
                    // Any out-of-range read returns 0 instead of throwing, e.g. record[3] on an
                    // 8-byte payload yields 0, so a short record gives zeros for its missing
                    // slots.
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
        /// Fixed part of a 16-bit polyline record. The one-element _apts array only marks where the
        /// variable-length point list starts; PtrToStructure reads just the first element.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMRPOLYLINE16
        {
            public RECTL rclBounds;
            public Int32 cpts;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            POINTS[] _apts;
            /// <summary>
            /// Reads cpts 16-bit points starting at the offset of _apts: 16 bytes of bounds plus
            /// the 4-byte count put it at 20, with a 4-byte stride. For cpts = 3 it reads bytes 20
            /// to 31. The loop trusts cpts, so callers check PointsFit first.
            /// </summary>
            public POINTS[] apts(IntPtr data)
            {
                int pointsiz = Marshal.SizeOf(typeof(POINTS));
                int ptrval = (int)Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64();
                IntPtr ptr = new IntPtr(data.ToInt64() + ptrval);
                POINTS[] ret = new POINTS[cpts];
                for (int i = 0; i < cpts; i++)
                {
                    ret[i] = (POINTS)Marshal.PtrToStructure(ptr, typeof(POINTS));
                    ptr = new IntPtr(ptr.ToInt64() + (uint)pointsiz);
                }
                return ret;
            }
        }

        /// <summary>
        /// Same shape as EMRPOLYLINE16 but with 32-bit points, so each step is 8 bytes instead of
        /// 4.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMRPOLYLINE
        {
            public RECTL rclBounds;
            public Int32 cptl;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            POINT[] _aptl;
            /// <summary>
            /// Reads cptl points from the offset of _aptl onward. Parse calls PointsFit before this
            /// so the whole array lies inside the payload.
            /// </summary>
            public POINT[] aptl(IntPtr data)
            {
                int pointsiz = Marshal.SizeOf(typeof(POINT));
                int ptrval = (int)Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64();
                IntPtr ptr = new IntPtr(data.ToInt64() + ptrval);
                POINT[] ret = new POINT[cptl];
                for (int i = 0; i < cptl; i++)
                {
                    ret[i] = (POINT)Marshal.PtrToStructure(ptr, typeof(POINT));
                    ptr = new IntPtr(ptr.ToInt64() + (uint)pointsiz);
                }
                return ret;
            }
        }

        /// <summary>
        /// Holds two variable arrays back to back: nPolys 32-bit vertex counts, then cpts 16-bit
        /// points shared by all sub-polylines in order.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMRPOLYPOLYLINE16
        {
            public RECTL rclBounds;
            public Int32 nPolys;
            public Int32 cpts;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            Int32[] _aPolyCounts;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            POINTS[] _apts;
            /// <summary>
            /// Reads the nPolys counts from the offset of _aPolyCounts, which is 24 (16 bytes of
            /// bounds plus two 4-byte counts).
            /// </summary>
            public Int32[] aPolyCounts(IntPtr data)
            {
                int intsiz = Marshal.SizeOf(typeof(Int32));
                int ptrval = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64();
                IntPtr ptr = new IntPtr(data.ToInt64() + ptrval);
                Int32[] ret = new Int32[nPolys];
                for (int i = 0; i < nPolys; i++)
                {
                    ret[i] = (Int32)Marshal.PtrToStructure(ptr, typeof(Int32));
                    ptr = new IntPtr(ptr.ToInt64() + (uint)intsiz);
                }
                return ret;
            }
            /// <summary>
            /// Points start right after the counts, not at the declared _apts field, because the
            /// counts array has nPolys entries rather than one. With nPolys = 2 the points start at
            /// 24 + 8 = 32.
            /// </summary>
            public POINTS[] apts(IntPtr data)
            {
                int pointsiz = Marshal.SizeOf(typeof(POINTS));
                int ptrval = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64();
                IntPtr ptr = new IntPtr(data.ToInt64() + ptrval + nPolys * sizeof(Int32));
                POINTS[] ret = new POINTS[cpts];
                for (int i = 0; i < cpts; i++)
                {
                    ret[i] = (POINTS)Marshal.PtrToStructure(ptr, typeof(POINTS));
                    ptr = new IntPtr(ptr.ToInt64() + (uint)pointsiz);
                }
                return ret;
            }
        }

        /// <summary>
        /// 32-bit counterpart of EMRPOLYPOLYLINE16; counts first, then cptl 8-byte points.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMRPOLYPOLYLINE
        {
            public RECTL rclBounds;
            public Int32 nPolys;
            public Int32 cptl;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            Int32[] _aPolyCounts;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
            POINT[] _aptl;
            public Int32[] aPolyCounts(IntPtr data)
            {
                int intsiz = Marshal.SizeOf(typeof(Int32));
                int ptrval = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64();
                IntPtr ptr = new IntPtr(data.ToInt64() + ptrval);
                Int32[] ret = new Int32[nPolys];
                for (int i = 0; i < nPolys; i++)
                {
                    ret[i] = (Int32)Marshal.PtrToStructure(ptr, typeof(Int32));
                    ptr = new IntPtr(ptr.ToInt64() + (uint)intsiz);
                }
                return ret;
            }
            /// <summary>
            /// Like the 16-bit version, the point offset is computed from the counts offset plus
            /// nPolys * 4.
            /// </summary>
            public POINT[] apts(IntPtr data)
            {
                int pointsiz = Marshal.SizeOf(typeof(POINT));
                int ptrval = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64();
                IntPtr ptr = new IntPtr(data.ToInt64() + ptrval + nPolys * sizeof(Int32));
                POINT[] ret = new POINT[cptl];
                for (int i = 0; i < cptl; i++)
                {
                    ret[i] = (POINT)Marshal.PtrToStructure(ptr, typeof(POINT));
                    ptr = new IntPtr(ptr.ToInt64() + (uint)pointsiz);
                }
                return ret;
            }
        }

        /// <summary>
        /// GDI brush styles; only BS_HOLLOW (the same value as BS_NULL) is compared, in CurBrush
        /// and its callers.
        /// </summary>
        enum BrushStyles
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

        /// <summary>
        /// Brush description filled by GetObject. lbHatch is pointer-sized, so the size passed to
        /// GetObject comes from Marshal.SizeOf and differs between 32- and 64-bit processes.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct LOGBRUSH
        {
            public UInt32 lbStyle;
            public Int32 lbColor;
            public IntPtr lbHatch;
        }

        /// <summary>
        /// Extended pen description. updateCurrentPen reads only elpColor and elpWidth from it.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
        struct EXTLOGPEN
        {
            public Int32 elpPenStyle;
            public Int32 elpWidth;
            public UInt32 elpBrushStyle;
            public Int32 elpColor;
            public IntPtr elpHatch;
            public Int32 elpNumEntries;
            public IntPtr elpStyleEntry;
        }
        enum PenStyles
        {
            PS_SOLID = 0,
            PS_DASH = 1,
            PS_DOT = 2,
            PS_DASHDOT = 3,
            PS_DASHDOTDOT = 4,
            PS_NULL = 5,
            PS_INSIDEFRAME = 6,
            PS_USERSTYLE = 7,
            PS_ALTERNATE = 8
        }

        /// <summary>
        /// The larger values double as masks: TA_CENTER (6) contains the TA_RIGHT bit and
        /// TA_BASELINE (24) contains the TA_BOTTOM bit. So align &amp; 6 gives 0, 2 or 6, and align
        /// &amp; 24 gives 0, 8 or 24. TA_LEFT and TA_TOP are both 0.
        /// </summary>
        enum TextAlign
        {
            TA_LEFT = 0,
            TA_RIGHT = 2,
            TA_CENTER = 6,
            TA_TOP = 0,
            TA_BOTTOM = 8,
            TA_BASELINE = 24,
        }

        /// <summary>
        /// Option flags of the small text record. 0x100 means no clip rectangle precedes the
        /// characters, and 0x200 means the characters are one byte wide.
        /// </summary>
        enum TextOptions
        {
            SMALLTEXT_TYPE_ANSI = 0x00 | 0x00 | 0x200,                   // string is ANSI chr type
            SMALLTEXT_TYPE_WITHOUT_CLIP = 0x00 | 0x100 | 0x00,
        }

        /// <summary>
        /// Vertex type bytes returned by GetPath. PT_MOVETO (6) carries both the LINETO (2) and
        /// BEZIERTO (4) bits, so EndPath compares it by equality before testing the other bits.
        /// </summary>
        enum PathTypes
        {
            PT_CLOSEFIGURE = 0x01,                        // close shape
            PT_LINETO = 0x02,                             // end of most line sequences
            PT_BEZIERTO = 0x04,                           // end of most curve sequences
            PT_MOVETO = 0x06,                             // start of most sequences
        }

        enum CombineRgn
        {
            RGN_AND = 1,                  // pixels combined by intersection
            RGN_OR = 2,                   // pixels combined by union
            RGN_XOR = 3,                  // pixels combined by exclusive OR
            RGN_DIFF = 4,                 // pixels in first but not in second
            RGN_COPY = 5,                 // copy first to destination
            RGN_MIN = RGN_AND,
            RGN_MAX = RGN_COPY
        }

        /// <summary>
        /// Rectangle in 32-bit logical coordinates, 16 bytes; used as the bounds prefix of most
        /// record layouts and as the element of region rectangle lists.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct RECTL
        {
            public Int32 left;
            public Int32 top;
            public Int32 right;
            public Int32 bottom;
        }
        /// <summary>
        /// The 8-byte type-and-size prefix of every record. Its size is the 8 that Parse subtracts
        /// from record-relative offsets, because data points just past it.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMR
        {
            public int iType;
            public int nSize;
        }
        /// <summary>
        /// Bit-block transfer record. offBmiSrc and offBitsSrc count from the start of the record,
        /// prefix included.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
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
            public GDI.XFORM xformSrc;
            public int crBkColorSrc;
            public int iUsageSrc;
            public int offBmiSrc;
            public int cbBmiSrc;
            public int offBitsSrc;
            public int cbBitsSrc;
        }
        [StructLayout(LayoutKind.Sequential)]
        struct EMREXTSELECTCLIPRGN
        {
            public int cbRgnData;
            public CombineRgn iMode;
            public RGNDATA RgnData;
        }
        /// <summary>
        /// Used for both ANSI and wide text-out records, since their fixed parts match; only the
        /// character width differs, and Parse picks it from the record type.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMREXTTEXTOUTA
        {
            public RECTL rclBounds;
            public int iGraphicsMode;
            public float exScale;
            public float eyScale;
            public EMRTEXT emrtext;
        }
        [StructLayout(LayoutKind.Sequential)]
        struct EMRFILLRGN
        {
            public RECTL rclBounds;
            public int cbRgnData;
            public int ihBrush;
            public RGNDATA RgnData;
        }
        [StructLayout(LayoutKind.Sequential)]
        struct EMRSELECTCLIPPATH
        {
            public CombineRgn iMode;
        }
        [StructLayout(LayoutKind.Sequential)]
        struct EMRSETBRUSHORGEX
        {
            public POINT ptlOrigin;
        }
        /// <summary>
        /// Unlike the stretch records this has no destination size; Parse uses cxSrc and cySrc as
        /// the placed image's width and height.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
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
        /// <summary>
        /// Parse reads ptlReference, nChars and fOptions from this layout and takes the offset of
        /// cString as the start of the clip rectangle or the characters.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMRSMALLTEXTOUTA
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
        [StructLayout(LayoutKind.Sequential)]
        struct EMRSMALLTEXTOUTCLIPA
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
        [StructLayout(LayoutKind.Sequential)]
        struct EMRSMALLTEXTOUTCLIPW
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

        [StructLayout(LayoutKind.Sequential)]
        struct EMRSMALLTEXTOUTW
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
        [StructLayout(LayoutKind.Sequential)]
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
            public GDI.XFORM xformSrc;
            public int crBkColorSrc;
            public int iUsageSrc;
            public int offBmiSrc;
            public int cbBmiSrc;
            public int offBitsSrc;
            public int cbBitsSrc;
            public int cxSrc;
            public int cySrc;
        }
        [StructLayout(LayoutKind.Sequential)]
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
        /// <summary>
        /// offString and offDx are counted from the start of the record, so Parse subtracts 8
        /// before adding them to data.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct EMRTEXT
        {
            public POINT ptlReference;
            public int nChars;
            public int offString;
            public int fOptions;
            public RECTL rcl;
            public int offDx;
        }
        [StructLayout(LayoutKind.Sequential)]
        struct LOGPEN
        {
            public uint lopnStyle;
            public POINT lopnWidth;
            public int lopnColor;
        }

        /// <summary>
        /// Buffer is only a position marker for the rectangle list that follows the header; FillRgn
        /// computes that position as the struct size minus one pointer.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct RGNDATA
        {
            public RGNDATAHEADER rdh;
            public IntPtr Buffer;
        }
        [StructLayout(LayoutKind.Sequential)]
        struct RGNDATAHEADER
        {
            public int dwSize;
            public int iType;
            public int nCount;
            public int nRgnSize;
            public RECTL rcBound;
        }
        /// <summary>
        /// 16-bit point, 4 bytes, used by the 16-bit polyline and bezier records.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct POINTS
        {
            public Int16 x;
            public Int16 y;
        }

        /// <summary>
        /// Font description read from the selected font; lfFaceName is a fixed 32-character field.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        struct LOGFONT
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
        /// Holds the state of one import. Enumerate drives the run and Parse handles each record.
        /// Records depend on earlier ones (move-to before line-to, begin/end path before fill or
        /// clip, header before progress), so state is kept in fields between callbacks.
        /// </summary>
        internal class ParseEmfRecord
        {

            /// <summary>
            /// Value GetTextColor returns on failure; updateCurrentPen then keeps the pen colour on
            /// text.
            /// </summary>
            private const uint CLR_INVALID = 0xFFFFFFFF;    // CLR_INVALID.

            /// <summary>
            /// True when count items of itemSize bytes starting at offset lie inside the
            /// dataSize-byte payload. Long arithmetic keeps a huge count from wrapping. Example:
            /// offset 20, count 3, size 4 needs 32 &lt;= dataSize. A negative offset or count is
            /// rejected.
            /// </summary>
            private static bool Fits(int dataSize, long offset, long count, int itemSize)
            {
                return offset >= 0 && count >= 0 && offset + count * itemSize <= dataSize;
            }

            /// <summary>
            /// Each PointsFit overload checks that a record's variable-length arrays, as declared
            /// by its own counts, fit in the payload before the matching reader walks them.
            /// </summary>
            private static bool PointsFit(EMRPOLYLINE16 poly, int dataSize)
            {
                return Fits(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64(), poly.cpts, Marshal.SizeOf(typeof(POINTS)));
            }

            private static bool PointsFit(EMRPOLYLINE poly, int dataSize)
            {
                return Fits(dataSize, Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64(), poly.cptl, Marshal.SizeOf(typeof(POINT)));
            }

            /// <summary>
            /// Checks the counts first, then the points right after them. For nPolys = 2 and cpts =
            /// 7 the counts take bytes 24 to 31 and the points 32 to 59, so dataSize must be at
            /// least 60.
            /// </summary>
            private static bool PointsFit(EMRPOLYPOLYLINE16 poly, int dataSize)
            {
                long off = Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64();
                return Fits(dataSize, off, poly.nPolys, sizeof(Int32))
                    && Fits(dataSize, off + (long)poly.nPolys * sizeof(Int32), poly.cpts, Marshal.SizeOf(typeof(POINTS)));
            }

            private static bool PointsFit(EMRPOLYPOLYLINE poly, int dataSize)
            {
                long off = Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64();
                return Fits(dataSize, off, poly.nPolys, sizeof(Int32))
                    && Fits(dataSize, off + (long)poly.nPolys * sizeof(Int32), poly.cptl, Marshal.SizeOf(typeof(POINT)));
            }

            /// <summary>
            /// Staging collection for all figures; it is registered with no document and is only
            /// copied into the model after enumeration ends.
            /// </summary>
            vdEntities entities;
            /// <summary>
            /// emfmanage must be assigned before entities is set up, because the doc property reads
            /// emfmanage._Document.
            /// </summary>
            public ParseEmfRecord(ConversionUtilities.EmfManage _emfmanage)
            {
                emfmanage = _emfmanage;
                entities = new vdEntities();
                entities.SetUnRegisterDocument(doc);
            }

            /// <summary>
            /// Resets all cross-record state so a second Enumerate starts from an empty header,
            /// progress count 1, no open path, no clip path and no current or saved position.
            /// </summary>
            private void Clear()
            {
                header = new ENHMETAHEADER();
                IDCount = 1;
                isinpath = false;
                is_save = false;
                plHatch = null;
                plHatch_clip = null;
                curPos = null;
                s_curPos = null;
            }


            /// <summary>
            /// Source of the metafile image, its header bounds, and the target document.
            /// </summary>
            ConversionUtilities.EmfManage emfmanage;
            /// <summary>
            /// Returns false without touching the document if the metafile or its header is
            /// missing. Otherwise it clears the document and plays every record through Parse on a
            /// memory DC. It adds the staged figures to the model, sets wire 2D rendering, zooms to
            /// the bounds and restores every document setting it changed. Returns true only if
            /// enumeration completed without an exception.
            /// </summary>
            public bool Enumerate()
            {
                if (emfmanage._Emf == null || emfmanage.Emf_header == null) return false;

                vdDocument pdoc = doc;
                // The import replaces everything in the document rather than merging into it.
                pdoc.ClearAll();
                // The previous value is kept in tmp and restored just before returning, on success
                // or failure.
                bool tmp = pdoc.DisableExternalReferencesLoad;
                pdoc.DisableExternalReferencesLoad = true;


                // The frozen-actions push and the undo disable are paired with the Pop and
                // PopEnable after the try/catch, which run even when enumeration throws, so the
                // stacks stay balanced.
                pdoc.FreezeActionsStack.Push(true);
                pdoc.UndoHistory.PushEnable(false);

                Rectangle rect = emfmanage.Emf_header.Bounds;
                // The playback rectangle is fixed at 2000 pixels high, with the width keeping the
                // bounds' aspect ratio. Example: 400 x 300 bounds give 2666 x 2000 (the cast
                // truncates).
                rect = new Rectangle(0, 0, (int)(2000d * emfmanage.Emf_header.Bounds.Width /
                    emfmanage.Emf_header.Bounds.Height), 2000);
                // A screen DC is only needed to create a compatible memory DC. The memory DC goes
                // into the hdc field, which Parse and its helpers query for pen, brush, font,
                // transform and path state.
                IntPtr hDC = GDI.GetDC(IntPtr.Zero);
                hdc = GDI.CreateCompatibleDC(hDC);
                Graphics graphics = Graphics.FromHdc(hdc);
                graphics.PageUnit = GraphicsUnit.Pixel;
                bool ret = false;

                // Started here and stopped after cleanup, so the meter always closes.
                doc.MeterProgress.start("Importing Drawing", 100);
                try
                {
                    // Clear must run before enumeration so leftover state from an earlier import
                    // cannot leak into this one.
                    Clear();
                    // EnumerateMetafile calls Parse once per record, in file order, on this
                    // thread; an exception thrown in Parse ends enumeration and lands in the catch
                    // below.
                    graphics.EnumerateMetafile(emfmanage._Emf, rect,
                       rect,
                       GraphicsUnit.Pixel,
                       Parse);
                    ret = true;

                    doc.ZoomExtents();
                }
                catch (Exception e)
                {
                    ret = false;
                    // The error is reported through the document rather than rethrown, and cleanup
                    // continues.
                    doc.RaiseGenericError("vdDocument.Open", e.Message);
                }
                GDI.DeleteDC(hdc);
                // With hdc zeroed, any later Parse call returns right after replaying the record,
                // because the header has already been read.
                hdc = IntPtr.Zero;
                GDI.ReleaseDC(IntPtr.Zero, hDC);
                doc.MeterProgress.stop();
                // Runs after a failure too, so figures parsed before the error are still added to
                // the model.
                doc.Model.Entities.AddItems(entities.ArrayItems.ArrayItems);
                doc.RenderMode = vdRender.Mode.Wire2d;
                // Zooms from the origin to the bounds' width and height, the area that AddFigure's
                // translation moves the figures into.
                doc.Model.ZoomWindow(new MiviTro.Geometry.gPoint(), new MiviTro.Geometry.gPoint(emfmanage.Emf_header.Bounds.Width, emfmanage.Emf_header.Bounds.Height));
                doc.EnsureDefaults();
                doc.FreezeActionsStack.Pop();
                doc.UndoHistory.PopEnable();
                pdoc.DisableExternalReferencesLoad = tmp;
                return ret;
            }

            /// <summary>
            /// X and Y evaluate a cubic Bezier coordinate in Bernstein form. At t = 0 the result is
            /// x0, at t = 1 it is x3, and at t = 0.5 it is (x0 + 3x1 + 3x2 + x3) / 8.
            /// </summary>
            static double X(double t, double x0, double x1, double x2, double x3)
            {
                return (double)(x0 * Math.Pow((1 - t), 3) + x1 * 3 * t * Math.Pow((1 - t), 2) + x2 * 3 * Math.Pow(t, 2) * (1 - t) + x3 * Math.Pow(t, 3));
            }
            static double Y(double t, double y0, double y1, double y2, double y3)
            {
                return (double)(y0 * Math.Pow((1 - t), 3) + y1 * 3 * t * Math.Pow((1 - t), 2) + y2 * 3 * Math.Pow(t, 2) * (1 - t) + y3 * Math.Pow(t, 3));
            }

            /// <summary>
            /// Widens the 16-bit points and delegates to the 32-bit overload.
            /// </summary>
            static gPoints getBezierPoints(POINTS pt0, POINTS pt1, POINTS pt2, POINTS pt3)
            {
                return getBezierPoints(new POINT(pt0.x, pt0.y),
                    new POINT(pt1.x, pt1.y),
                    new POINT(pt2.x, pt2.y),
                    new POINT(pt3.x, pt3.y));
            }
            /// <summary>
            /// Samples the curve at t = 0, 1/16, ..., 15/16, giving 16 points. Since 1/16 is exact
            /// in binary, t reaches exactly 1 after 16 steps and the loop stops. The end point is
            /// not included, so every caller appends it as a vertex itself.
            /// </summary>
            static gPoints getBezierPoints(POINT pt0, POINT pt1, POINT pt2, POINT pt3)
            {
                double totalparts = 16;
                double delta = 1d / totalparts;

                gPoints ret = new gPoints();
                double t = 0;
                while (t < 1)
                {
                    ret.Add(X(t, pt0.X, pt1.X, pt2.X, pt3.X),
                        Y(t, pt0.Y, pt1.Y, pt2.Y, pt3.Y),
                        0);
                    t += delta;
                }
                return ret;
            }

            /// <summary>
            /// Target document, read through emfmanage each time.
            /// </summary>
            vdDocument doc { get { return emfmanage._Document; } }
            /// <summary>
            /// Memory DC valid only while Enumerate runs; zero before and after.
            /// </summary>
            IntPtr hdc = IntPtr.Zero;
            /// <summary>
            /// Empty until the header record is parsed; its record count drives progress and its
            /// emptiness gates several checks.
            /// </summary>
            ENHMETAHEADER header = new ENHMETAHEADER();
            /// <summary>
            /// Callback counter for the progress bar; starts at 1 and grows by one per record,
            /// including skipped ones.
            /// </summary>
            Int32 IDCount = 1;
            /// <summary>
            /// Returns a hollow brush when no brush is selected. Otherwise it copies the selected
            /// brush's description through a temporary unmanaged buffer, which is freed right after
            /// the copy.
            /// </summary>
            private LOGBRUSH CurBrush(IntPtr hdc)
            {
                LOGBRUSH lb;
                lb = new LOGBRUSH();
                lb.lbStyle = (uint)BrushStyles.BS_HOLLOW;
                IntPtr pen = GDI.GetCurrentObject(hdc, ObjectType.OBJ_BRUSH);
                if (pen != IntPtr.Zero)
                {
                    int sz = Marshal.SizeOf(typeof(LOGBRUSH));
                    IntPtr p = Marshal.AllocCoTaskMem(sz);
                    GDI.GetObject(pen, sz, p);
                    lb = (LOGBRUSH)Marshal.PtrToStructure(p, typeof(LOGBRUSH));
                    Marshal.FreeCoTaskMem(p);
                }
                return lb;
            }

            /// <summary>
            /// Gives the figure a solid, boundary-less fill in the brush colour when the current
            /// brush is not hollow. A hatched or pattern brush also becomes a solid fill of
            /// lbColor. With a hollow brush the figure keeps its existing hatch properties.
            /// </summary>
            void updateCurrentFill(IntPtr hdc, IvdHatchFigure hatched, bool forcefill)
            {
                LOGBRUSH lb = CurBrush(hdc);

                if (lb.lbStyle != (uint)BrushStyles.BS_HOLLOW)
                {
                    hatched.HatchProperties = new vdHatchProperties();
                    hatched.HatchProperties.FillColor = new vdColor(vdColor.FromRGB(lb.lbColor));
                    hatched.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
                    hatched.HatchProperties.DrawBoundary = false;
                }
            }
            /// <summary>
            /// Copies the selected extended pen's colour and width onto the figure; a negative
            /// width becomes 0. With no pen object the figure keeps its defaults.
            /// </summary>
            static void updateCurrentPen(IntPtr hdc, vdFigure fig)
            {
                IntPtr pen = GDI.GetCurrentObject(hdc, ObjectType.OBJ_EXTPEN);
                if (pen != IntPtr.Zero)
                {
                    int sz = Marshal.SizeOf(typeof(EXTLOGPEN));
                    IntPtr p = Marshal.AllocCoTaskMem(sz);
                    GDI.GetObject(pen, sz, p);
                    EXTLOGPEN lp = (EXTLOGPEN)Marshal.PtrToStructure(p, typeof(EXTLOGPEN));
                    Marshal.FreeCoTaskMem(p);
                    fig.PenColor = new vdColor(vdColor.FromRGB(lp.elpColor));
                    fig.PenWidth = Math.Max(0, lp.elpWidth);
                }
                // For text, the DC text colour replaces the pen colour unless GetTextColor fails.
                if (fig is vdText)
                {
                    uint clr = GDI.GetTextColor(hdc);
                    if (clr != CLR_INVALID)
                        fig.PenColor.SystemColor = vdColor.FromRGB((int)clr);
                }
            }
            /// <summary>
            /// Sets height, rotation, justification and a text style on the text from the selected
            /// font and the DC's alignment flags. With no font selected, the text is left
            /// unchanged.
            /// </summary>
            void getcurrentFontStyle(IntPtr hdc, vdText text)
            {
                IntPtr font = GDI.GetCurrentObject(hdc, ObjectType.OBJ_FONT);
                if (font != IntPtr.Zero)
                {
                    int sz = Marshal.SizeOf(typeof(LOGFONT));
                    IntPtr p = Marshal.AllocCoTaskMem(sz);
                    GDI.GetObject(font, sz, p);
                    LOGFONT lp = (LOGFONT)Marshal.PtrToStructure(p, typeof(LOGFONT));
                    Marshal.FreeCoTaskMem(p);

                    // GDI font heights may be negative; the absolute value is scaled by 0.7, e.g.
                    // lfHeight -20 gives a text height of 14.
                    text.Height = Math.Abs(lp.lfHeight * 0.7);
                    // Escapement is in tenths of a degree, so 900 becomes PI/2 radians.
                    text.Rotation = lp.lfEscapement * Math.PI / 1800;
                    int align = GDI.GetTextAlign(hdc);
                    // The masked alignment values are cast straight to the justification enums: 0,
                    // 2 or 6 horizontally, and 0, 8 or 24 vertically.
                    int align1 = align & (int)TextAlign.TA_CENTER;
                    int align2 = align & (int)TextAlign.TA_BASELINE;
                    text.HorJustify = (VdConstHorJust)align1;
                    text.VerJustify = (VdConstVerJust)align2;
                    // The style name encodes face and attributes with four underscore separators,
                    // e.g. a bold italic Arial gives ArialBOLD_ITALIC___, so one font setup maps
                    // to one style name. Only weight 700 or more counts as bold, and only the
                    // value 1 sets the other flags.
                    String symbol = lp.lfFaceName;
                    if (lp.lfWeight >= 700) symbol += "BOLD";
                    symbol += "_";
                    if (lp.lfItalic == 1) symbol += "ITALIC";
                    symbol += "_";
                    if (lp.lfUnderline == 1) symbol += "UNDERLINE";
                    symbol += "_";
                    if (lp.lfStrikeOut == 1) symbol += "STRIKEOUT";
                    symbol += "_";
                    vdTextstyle tsyle = doc.TextStyles.Add(symbol);
                    tsyle.Bold = (lp.lfWeight >= 700);
                    tsyle.IsItalic = (lp.lfItalic == 1);
                    tsyle.IsUnderLine = (lp.lfUnderline == 1);
                    tsyle.IsStrikeOut = (lp.lfStrikeOut == 1);
                    tsyle.FontFile = lp.lfFaceName;
                    text.Style = tsyle;
                }

            }
            /// <summary>
            /// Set between BeginPath and EndPath. Drawing cases skip their records then, because
            /// GDI collects that geometry into the DC path, which EndPath reads back as a whole.
            /// </summary>
            bool isinpath = false;
            /// <summary>
            /// Geometry of the last completed path; filled by EndPath and cloned by the fill,
            /// stroke and clip-path cases.
            /// </summary>
            vdPolyhatch plHatch = null;
            /// <summary>
            /// Current clip outline built from selected paths; when set, bitmaps are drawn as an
            /// image fill of a clone of it instead of as plain images.
            /// </summary>
            vdPolyhatch plHatch_clip = null;
            /// <summary>
            /// Current drawing position in record coordinates, set by MoveToEx and advanced by
            /// LineTo and the To variants of the polyline and bezier records. Null until the first
            /// of these.
            /// </summary>
            gPoint curPos = null;
            /// <summary>
            /// Applies the DC's world transform plus a Y flip to a figure and stages it. When the
            /// transform scales X and Y differently, the figure is placed in a new block and
            /// inserted with the transform instead, so the non-uniform scale is carried by the
            /// insert rather than applied to the figure itself.
            /// </summary>
            void AddFigure(vdFigure fig, EmfPlusRecordType recordType, int cpos)
            {
                Matrix mat = new Matrix();
                GDI.XFORM xform;
                // Without a world transform the identity Matrix stays in place. The XFORM terms
                // map to the first two rows, with eDx and eDy as the translation.
                if (GDI.GetWorldTransform(hdc, out xform))
                {
                    mat.A00 = xform.eM11;
                    mat.A10 = xform.eM12;
                    mat.A01 = xform.eM21;
                    mat.A11 = xform.eM22;
                    mat.A03 = xform.eDx;
                    mat.A13 = xform.eDy;
                    // When the X and Y scale magnitudes differ by at most 0.001, the Y scale is
                    // set to the exact X magnitude, keeping its sign. This lets the ratio check
                    // below treat the transform as uniform.
                    if (Globals.AreEqual(Math.Abs(mat.A00), Math.Abs(mat.A11), 1e-3))
                    {
                        mat.A11 = mat.A11 < 0 ? -Math.Abs(mat.A00) : Math.Abs(mat.A00);
                    }
                }

                // Ratio of the X and Y axis lengths. 1 means uniform scale; for example, axes of
                // length 2 and 1 give 2 and take the block path.
                double sc = Math.Abs(mat.Xdir.Length) / Math.Abs(mat.Ydir.Length);
                Matrix vdmat = new Matrix();
                vdmat.ScaleMatrix(1, -1, 1);
                // Flips Y and then translates by (-Left, Bottom), since Top + (Bottom - Top) is
                // Bottom. A point at Y equal to Bottom maps to 0, and one at Top maps to the
                // bounds' height. The translation is skipped until the header has been read.
                if (!header.IsEmpty) vdmat.TranslateMatrix(-emfmanage.Emf_header.Bounds.Left, emfmanage.Emf_header.Bounds.Top + emfmanage.Emf_header.Bounds.Bottom - emfmanage.Emf_header.Bounds.Top, 0);

                if (Globals.AreEqual(sc, 1, 1e-3))
                {
                    fig.Transformby(mat * vdmat);
                    entities.AddItem(fig);
                }
                else
                {
                    // Each non-uniform figure gets its own block with a unique emf_scale_ name.
                    vdBlock blk = doc.Blocks.Add(doc.Blocks.getUniqueTableName("emf_scale_"));
                    blk.Entities.AddItem(fig);
                    vdInsert ins = new vdInsert(doc);
                    ins.Block = blk;
                    ins.Transformby(mat * vdmat);
                    entities.AddItem(ins);
                }
            }
            /// <summary>
            /// Single-level save flag: a second SaveDC overwrites s_curPos, and RestoreDC only acts
            /// if a save came after the last restore.
            /// </summary>
            bool is_save = false;
            gPoint s_curPos = null;

            /// <summary>
            /// Callback for each record; always returns true, so enumeration continues even after
            /// an unhandled or skipped record. The record is replayed before anything is read, so
            /// state queries see its effect.
            /// </summary>
            public bool Parse(EmfPlusRecordType recordType,
                int flags,
                int dataSize,
                IntPtr data,
                PlayRecordCallback callbackData)
            {
                // Progress is only reported once the header supplies the record count; e.g. record
                // 50 of 200 reports 0.25.
                if (!header.IsEmpty) doc.MeterProgress.SetProgressBarPercent(IDCount / (double)(header.nRecords));
                IDCount++;
                ENHMETARECORD record = new ENHMETARECORD(data, dataSize);
                byte[] arr = null;
                // A managed copy of the payload is needed both for PlayRecord and for slicing
                // bitmap bytes in the bitmap cases. Records with no data pass null.
                if (data != IntPtr.Zero)
                {
                    arr = new byte[dataSize];
                    Marshal.Copy(data, arr, 0, dataSize);
                }
                // Playing the record first updates the DC: selected objects, text colour,
                // transform and the path GetPath returns at EndPath. The case handlers below rely
                // on that order.
                emfmanage._Emf.PlayRecord(recordType, flags, dataSize, arr);
                // Once the memory DC is gone, records are only replayed and not converted.
                if ((hdc == IntPtr.Zero) && !header.IsEmpty) return true;

                switch (recordType)
                {
                    case EmfPlusRecordType.EmfHeader:
                        // Replaces the empty header, which enables progress reporting and the
                        // origin translation in AddFigure.
                        header = (ENHMETAHEADER)Marshal.PtrToStructure(data, typeof(ENHMETAHEADER));
                        if (hdc == IntPtr.Zero) return true;
                        doc.Background = vdColor.FromRGB((int)GDI.GetBkColor(hdc));
                        break;
                    case EmfPlusRecordType.EmfPolyPolyline:
                    case EmfPlusRecordType.EmfPolyPolygon:
                    case EmfPlusRecordType.EmfPolyPolyline16:
                    case EmfPlusRecordType.EmfPolyPolygon16:
                        // Each sub-polyline becomes a closed curve in one polyhatch, combined by
                        // XOr. The polyline variants are closed too; only the polygon variants get
                        // a fill.
                        if (!isinpath)
                        {
                            int cnt = 0;
                            vdPolyhatch pl = new vdPolyhatch(doc);
                            if ((recordType == EmfPlusRecordType.EmfPolyPolyline16) ||
                                (recordType == EmfPlusRecordType.EmfPolyPolygon16))
                            {
                                if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYPOLYLINE16)))) break;
                                EMRPOLYPOLYLINE16 poly = (EMRPOLYPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYPOLYLINE16));
                                if (!PointsFit(poly, dataSize)) break;
                                Int32[] ix = poly.aPolyCounts(data);

                                POINTS[] pts = poly.apts(data);
                                // The shared cnt index runs across all sub-polylines. With counts
                                // [4, 3], points 0 to 3 form the first and 4 to 6 the second.
                                for (int i = 0; i < poly.nPolys; i++)
                                {
                                    vdPolyline pl1 = new vdPolyline(doc);

                                    for (int k = 0; k < ix[i]; k++)
                                    {
                                        pl1.VertexList.Add(pts[cnt].x, pts[cnt].y, 0, 0);
                                        cnt++;
                                    }
                                    // A sub-polyline with fewer than two vertices is dropped,
                                    // though its points are still consumed through cnt.
                                    if (pl1.VertexList.Count > 1)
                                    {
                                        pl1.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                        pl.PolyCurves.AddItem(new vdCurves(pl1) { Operation = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr });
                                    }
                                }
                            }
                            else
                            {
                                if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYPOLYLINE)))) break;
                                EMRPOLYPOLYLINE poly = (EMRPOLYPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYPOLYLINE));
                                if (!PointsFit(poly, dataSize)) break;

                                Int32[] ix = poly.aPolyCounts(data);

                                POINT[] pts = poly.apts(data);
                                for (int i = 0; i < poly.nPolys; i++)
                                {
                                    vdPolyline pl1 = new vdPolyline(doc);

                                    for (int k = 0; k < ix[i]; k++)
                                    {
                                        pl1.VertexList.Add(pts[cnt].X, pts[cnt].Y, 0, 0);
                                        cnt++;
                                    }
                                    if (pl1.VertexList.Count > 1)
                                    {
                                        pl1.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                        pl.PolyCurves.AddItem(new vdCurves(pl1) { Operation = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr });
                                    }
                                }
                            }
                            if ((recordType == EmfPlusRecordType.EmfPolyPolygon) ||
                                (recordType == EmfPlusRecordType.EmfPolyPolygon16))
                            {
                                updateCurrentFill(hdc, pl, false);
                            }
                            updateCurrentPen(hdc, pl);
                            AddFigure(pl, recordType, IDCount);

                        }
                        break;

                    case EmfPlusRecordType.EmfSetBkColor:
                        // The first payload int is the colour, read as RGB.
                        doc.Background = vdColor.FromRGB(record[0]);
                        break;

                    case EmfPlusRecordType.EmfSaveDC:
                        is_save = true;
                        // Only the current position is saved; pen, brush and transform are
                        // restored by GDI through the replayed record.
                        s_curPos = curPos;
                        break;

                    case EmfPlusRecordType.EmfRestoreDC:
                        if (is_save)
                        {
                            // Restoring also leaves any open path, so later drawing records are
                            // converted again.
                            isinpath = false;
                            curPos = s_curPos;
                        }
                        is_save = false;
                        break;

                    case EmfPlusRecordType.EmfAngleArc:
                        if (!isinpath)
                        {

                            // Payload slots: centre X, centre Y, radius, then start and sweep
                            // angles in degrees stored as float bits, which are reinterpreted from
                            // the int slots.
                            int x = record[0];
                            int y = record[1];
                            int radius = record[2];
                            double startangle = BitConverter.ToSingle(BitConverter.GetBytes(record[3]), 0);
                            double endangle = startangle + BitConverter.ToSingle(BitConverter.GetBytes(record[4]), 0);

                            vdArc fig = new vdArc(doc);

                            fig.Center = new gPoint(x, y, 0);
                            fig.Radius = radius;
                            // Angles are negated and swapped so start stays below end. Example:
                            // start 30 and sweep 60 give end 90, so StartAngle is -PI/2 and
                            // EndAngle is -PI/6.
                            fig.StartAngle = -Math.Max(startangle, endangle) * Math.PI / 180;
                            fig.EndAngle = -Math.Min(startangle, endangle) * Math.PI / 180;

                            updateCurrentPen(hdc, fig);
                            AddFigure(fig, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfEllipse:
                        if (!isinpath)
                        {

                            int left = record[0];
                            int top = record[1];
                            int right = record[2];
                            int bottom = record[3];

                            vdEllipse fig = new vdEllipse(doc); //Ellipses could be tilted

                            // Integer division is used for the centre and half-axes. The box (0,
                            // 0, 101, 60) gives centre (50, 30), major 50 and minor 30.
                            fig.Center = new gPoint((left + right) / 2, (bottom + top) / 2, 0);
                            fig.MajorLength = Math.Max((right - left) / 2, (bottom - top) / 2);
                            fig.MinorLength = Math.Min((right - left) / 2, (bottom - top) / 2);

                            updateCurrentFill(hdc, fig, false);
                            updateCurrentPen(hdc, fig);
                            AddFigure(fig, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfRectangle:
                    // RoundRect takes the same path as Rectangle, so its corner radii are not
                    // read.
                    case EmfPlusRecordType.EmfRoundRect:
                        if (!isinpath)
                        {

                            int left = record[0];
                            int top = record[1];
                            int right = record[2];
                            int bottom = record[3];
                            vdPolyline fig = new vdPolyline(doc);
                            // Five vertices, ending back on the first corner, trace the box from
                            // its bottom-left in record coordinates.
                            fig.VertexList.Add(left, bottom, 0, 0);
                            fig.VertexList.Add(right, bottom, 0, 0);
                            fig.VertexList.Add(right, top, 0, 0);
                            fig.VertexList.Add(left, top, 0, 0);
                            fig.VertexList.Add(left, bottom, 0, 0);

                            updateCurrentFill(hdc, fig, false);
                            updateCurrentPen(hdc, fig);
                            AddFigure(fig, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfRoundArc:
                        if (!isinpath)
                        {
                            int left = record[0];
                            int top = record[1];
                            int right = record[2];
                            int bottom = record[3];
                            // Slots 4 to 7 are the radial points that fix the arc's start and end
                            // angles around the box centre.
                            int xradstart = record[4];
                            int yradstart = record[5];
                            int xradend = record[6];
                            int yradend = record[7];
                            vdEllipse fig = new vdEllipse(doc);
                            fig.Center = new gPoint((left + right) / 2, (top + bottom) / 2, 0);
                            fig.MajorLength = Math.Max((right - left) / 2, (bottom - top) / 2);
                            fig.MinorLength = Math.Min((right - left) / 2, (bottom - top) / 2);
                            gPoint start = new gPoint(fig.Center);
                            gPoint sPt = new gPoint(xradstart, yradstart, 0);
                            gPoint ept = new gPoint(xradend, yradend, 0);
                            // With counter-clockwise GDI arcs the two angles are swapped, so the
                            // ellipse arc runs from the end point to the start point.
                            if (GDI.GetArcDirection(hdc) == GDI.ARCDIRECTION.AD_CLOCKWISE)
                            {
                                fig.StartAngle = start.GetAngle(sPt);
                                fig.EndAngle = start.GetAngle(ept);
                            }
                            else
                            {
                                fig.StartAngle = start.GetAngle(ept);
                                fig.EndAngle = start.GetAngle(sPt);
                            }
                            updateCurrentPen(hdc, fig);
                            AddFigure(fig, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfMoveToEx:
                        curPos = new gPoint(record[0], record[1], 0);
                        break;
                    case EmfPlusRecordType.EmfLineTo:
                        // LineTo needs a prior position and advances it to its own end point;
                        // inside a path it does neither, because GDI tracks path positions itself.
                        if (!isinpath && curPos != null)
                        {
                            gPoint curPos1 = new gPoint(record[0], record[1], 0);
                            vdLine fig = new vdLine(doc, curPos, curPos1);
                            curPos = curPos1;
                            updateCurrentPen(hdc, fig);
                            AddFigure(fig, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfBeginPath:
                        isinpath = true;
                        // A new path discards the previous path's geometry, so a later fill or
                        // clip before EndPath sees nothing.
                        plHatch = null;
                        break;
                    case EmfPlusRecordType.EmfEndPath:
                        if (isinpath)
                        {
                            isinpath = false;
                            POINT bzStart = new POINT(0, 0);
                            int bzCount = 0;

                            POINT[] points = null;
                            byte[] types = null;
                            int pathpoints = 0;
                            // GetPath is called twice: first with no buffers to learn the vertex
                            // count, then with arrays of that size to receive points and type
                            // bytes.
                            pathpoints = GDI.GetPath(hdc, points, types, pathpoints);
                            if (pathpoints > 0)
                            {
                                points = new POINT[pathpoints];
                                types = new byte[pathpoints];
                                pathpoints = GDI.GetPath(hdc, points, types, pathpoints);
                            }

                            if (pathpoints > 0)
                            {
                                plHatch = new vdPolyhatch(doc);
                                vdPolyline pl=null;

                                //polyhatch requires all nodes to be available;
                                for (int i = 0; i < pathpoints; i++)
                                {
                                    // Each PT_MOVETO finishes the polyline being built and starts
                                    // a new one. Types [6, 2, 2, 3] give one closed 4-vertex
                                    // polyline.
                                    if (types[i] == (int)PathTypes.PT_MOVETO)
                                    {

                                        if (pl != null)
                                        {
                                            plHatch.PolyCurves.AddItem(new vdCurves(pl));
                                        }
                                        pl = new vdPolyline(doc);
                                        pl.VertexList.Add(points[i].X, points[i].Y, 0, 0);
                                        bzStart = points[i];
                                        bzCount = 1;
                                    }
                                    else
                                    {
                                        // A line-to vertex also becomes the new anchor for any
                                        // following bezier run.
                                        if ((types[i] & (int)PathTypes.PT_LINETO) == (int)PathTypes.PT_LINETO)
                                        {
                                            if (pl != null)
                                                pl.VertexList.Add(points[i].X, points[i].Y, 0, 0);
                                            bzStart = points[i];
                                            bzCount = 1;
                                        }
                                        else
                                        {
                                            if ((types[i] & (int)PathTypes.PT_BEZIERTO) == (int)PathTypes.PT_BEZIERTO)
                                            {
                                                bzCount++;
                                                // bzCount counts the anchor plus control points; on
                                                // the third bezier point it reaches 4. The segment
                                                // from bzStart through points i-2 and i-1 to i is
                                                // then sampled, and its end point becomes the next
                                                // anchor.
                                                if ((bzCount == 4)  && pl!= null)
                                                {
                                                    pl.VertexList.AddRange(getBezierPoints(bzStart, points[i - 2], points[i - 1], points[i]));
                                                    bzStart = points[i];
                                                    bzCount = 1;
                                                    pl.VertexList.Add(bzStart.X, bzStart.Y, 0, 0);
                                                }
                                            }
                                            else bzCount = 0;
                                        }
                                        // Close-figure marks the polyline closed and adds it;
                                        // later vertices are ignored until the next move-to starts
                                        // a new polyline.
                                        if (((types[i] & (int)PathTypes.PT_CLOSEFIGURE) == (int)PathTypes.PT_CLOSEFIGURE) && pl != null)
                                        {
                                            bzStart.X = (int)pl.VertexList.Last().x;
                                            bzStart.Y = (int)pl.VertexList.Last().y;
                                            pl.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                            plHatch.PolyCurves.AddItem(new vdCurves(pl));
                                            pl = null;
                                        }
                                    }
                                }
                                // An unclosed trailing figure is still kept, as an open curve.
                                if (pl != null)
                                {
                                    plHatch.PolyCurves.AddItem(new vdCurves(pl));
                                }
                                pl = null;
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfFillPath:
                    case EmfPlusRecordType.EmfStrokePath:
                    case EmfPlusRecordType.EmfStrokeAndFillPath:
                        if (plHatch != null)
                        {
                            // The path is cloned for each use, so the same path can be filled,
                            // stroked or clipped several times. Only FillPath applies the brush;
                            // stroke-and-fill gets the pen only.
                            vdPolyhatch fig1 = plHatch.Clone(doc) as vdPolyhatch;
                            if (recordType == EmfPlusRecordType.EmfFillPath)
                            {
                                updateCurrentFill(hdc, fig1, false);
                            }
                            updateCurrentPen(hdc, fig1);
                            AddFigure(fig1, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfExtSelectClipRgn:
                        // Any region clip selection drops the path-based clip outline.
                        plHatch_clip = null;
                        break;
                    case EmfPlusRecordType.EmfSelectClipPath:
                        if (plHatch == null) plHatch_clip = null;
                        else
                        {
                            // A clip path with no preceding path clears the clip instead.
                            EMRSELECTCLIPPATH sel = (EMRSELECTCLIPPATH)Marshal.PtrToStructure(data, typeof(EMRSELECTCLIPPATH));
                            if (sel.iMode == CombineRgn.RGN_COPY)
                            {
                                // With RGN_COPY, the clip path is replaced by the current path.
                                plHatch_clip = plHatch.Clone(doc) as vdPolyhatch;
                            }
                            else
                            {

                                // Each of the current path's curves is appended to the clip
                                // outline with the Boolean operation mapped from the combine mode;
                                // XOr is the default.
                                MiviTro.Geometry.GpcWrapper.ClippingOperation op = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr;
                                switch (sel.iMode)
                                {
                                    case CombineRgn.RGN_AND:
                                        op = MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection;
                                        break;
                                    case CombineRgn.RGN_COPY:
                                        op = MiviTro.Geometry.GpcWrapper.ClippingOperation.Union;
                                        break;
                                    case CombineRgn.RGN_DIFF:
                                        op = MiviTro.Geometry.GpcWrapper.ClippingOperation.Difference;
                                        break;
                                    case CombineRgn.RGN_OR:
                                        op = MiviTro.Geometry.GpcWrapper.ClippingOperation.Union;
                                        break;
                                    case CombineRgn.RGN_XOR:
                                        op = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr;
                                        break;

                                }
                                // The clip outline is created on first use and grows with each
                                // non-copy selection.
                                if (plHatch_clip == null)
                                    plHatch_clip = new vdPolyhatch(doc);
                                foreach (vdCurves cur in plHatch.PolyCurves)
                                {
                                    vdCurves cc = cur.Clone();
                                    cc.Operation = op;
                                    plHatch_clip.PolyCurves.AddItem(cc);
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfFillRgn:
                        {
                            if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRFILLRGN)))) break;
                            EMRFILLRGN sel = (EMRFILLRGN)Marshal.PtrToStructure(data, typeof(EMRFILLRGN));
                            // The rectangle list starts where the Buffer field would be, the
                            // struct size minus one pointer. That is 56 bytes into data on both
                            // 32- and 64-bit layouts, and nCount 16-byte rectangles must fit after
                            // it.
                            if (!Fits(dataSize, Marshal.SizeOf(typeof(EMRFILLRGN)) - IntPtr.Size, sel.RgnData.rdh.nCount, Marshal.SizeOf(typeof(RECTL)))) break;
                            vdPolyfaceHatched pnew = new vdPolyfaceHatched(doc);
                            gPoints lst = new gPoints();
                            Int32Array ar = new Int32Array();
                            for (int i = 0; i < sel.RgnData.rdh.nCount; i++)
                            {

                                int sizervc = Marshal.SizeOf(typeof(RECTL));
                                RECTL rc = (RECTL)Marshal.PtrToStructure(new IntPtr(data.ToInt64() + Marshal.SizeOf(typeof(EMRFILLRGN)) - IntPtr.Size + i * sizervc), typeof(RECTL));


                                int left = rc.left;
                                int top = rc.top;
                                int right = rc.right;
                                int bottom = rc.bottom;
                                // Face indices are 1-based and each quad ends with -1. Two
                                // rectangles give vertices 1-4 and 5-8, and faces [1, 2, 3, 4, -1,
                                // 5, 6, 7, 8, -1].
                                int cnt = lst.Count + 1;
                                ar.Add(cnt);
                                cnt++;
                                ar.Add(cnt);
                                cnt++;
                                ar.Add(cnt);
                                cnt++;
                                ar.Add(cnt);
                                ar.Add(-1);//terminate
                                lst.Add(left, bottom, 0);
                                lst.Add(right, bottom, 0);
                                lst.Add(right, top, 0);
                                lst.Add(left, top, 0);

                            }

                            pnew.VertexList = lst;
                            pnew.FaceList = ar;
                            updateCurrentPen(hdc, pnew);
                            LOGBRUSH lb = CurBrush(hdc);

                            // A non-hollow brush gives a solid pattern whose colour is carried as
                            // the pen colour.
                            if (lb.lbStyle != (uint)BrushStyles.BS_HOLLOW)
                            {
                                pnew.HatchPattern = doc.HatchPatterns.Solid;
                                pnew.PenColor = new vdColor(vdColor.FromRGB(lb.lbColor));
                            }
                            AddFigure(pnew, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfStretchBlt:
                    case EmfPlusRecordType.EmfStretchDIBits:
                    case EmfPlusRecordType.EmfSetDIBitsToDevice:
                    case EmfPlusRecordType.EmfBitBlt:
                        {
                            int xDest = 0;
                            int yDest = 0;
                            int cxDest = 0;
                            int cyDest = 0;
                            int offBmiSrc = 0;
                            int cbBitsSrc = 0;
                            // Each bitmap record stores the destination and bitmap offsets at
                            // different positions, so the matching layout is read into common
                            // locals.
                            if (recordType == EmfPlusRecordType.EmfSetDIBitsToDevice)
                            {
                                if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRSETDIBITSTODEVICE)))) break;
                                EMRSETDIBITSTODEVICE sel = (EMRSETDIBITSTODEVICE)Marshal.PtrToStructure(data, typeof(EMRSETDIBITSTODEVICE));
                                xDest = sel.xDest;
                                yDest = sel.yDest;
                                // This record has no destination size, so the source size is used.
                                cxDest = sel.cxSrc;
                                cyDest = sel.cySrc;
                                offBmiSrc = sel.offBmiSrc;
                                cbBitsSrc = sel.cbBitsSrc;
                            }
                            else
                            if (recordType == EmfPlusRecordType.EmfStretchDIBits)
                            {
                                if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRSTRETCHDIBITS)))) break;
                                EMRSTRETCHDIBITS sel = (EMRSTRETCHDIBITS)Marshal.PtrToStructure(data, typeof(EMRSTRETCHDIBITS));
                                xDest = sel.xDest;
                                yDest = sel.yDest;
                                cxDest = sel.cxDest;
                                cyDest = sel.cyDest;
                                offBmiSrc = sel.offBmiSrc;
                                cbBitsSrc = sel.cbBitsSrc;
                            }
                            else
                            if (recordType == EmfPlusRecordType.EmfBitBlt)
                            {
                                if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRBITBLT)))) break;
                                EMRBITBLT sel = (EMRBITBLT)Marshal.PtrToStructure(data, typeof(EMRBITBLT));
                                xDest = sel.xDest;
                                yDest = sel.yDest;
                                cxDest = sel.cxDest;
                                cyDest = sel.cyDest;
                                offBmiSrc = sel.offBmiSrc;
                                cbBitsSrc = sel.cbBitsSrc;
                            }
                            else
                                if (recordType == EmfPlusRecordType.EmfStretchBlt)
                            {
                                if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRSTRETCHBLT)))) break;
                                EMRSTRETCHBLT sel = (EMRSTRETCHBLT)Marshal.PtrToStructure(data, typeof(EMRSTRETCHBLT));
                                xDest = sel.xDest;
                                yDest = sel.yDest;
                                cxDest = sel.cxDest;
                                cyDest = sel.cyDest;
                                offBmiSrc = sel.offBmiSrc;
                                cbBitsSrc = sel.cbBitsSrc;
                            }
                            else
                                break;
                            // The bitmap info lies at offBmiSrc counted from the record start,
                            // hence the 8-byte adjustment to reach it inside data.
                            if (!Fits(dataSize, offBmiSrc - 8L, 1, Marshal.SizeOf(typeof(BITMAPINFO)))) break;
                            BITMAPINFO bi = (BITMAPINFO)Marshal.PtrToStructure(new IntPtr(data.ToInt64() + offBmiSrc - 8), typeof(BITMAPINFO));

                            // Rough expected size: row stride times height, plus 4 bytes per used
                            // palette entry, plus a fixed 112 bytes. A stride of 300 with height
                            // 50 and no palette needs at least 15112 bytes, or the bitmap is
                            // skipped.
                            int sizeb = GDI.IMAGE_STRIDE_WIDTH(bi.bmiHeader.biWidth, bi.bmiHeader.biBitCount) *
                    bi.bmiHeader.biHeight + bi.bmiHeader.biClrUsed * 4 + 40 + 72;

                            if (dataSize >= sizeb)
                            {
                                MemoryStream ms = new MemoryStream();
                                BinaryWriter w = new BinaryWriter(ms);
                                // Written little-endian, 0x4D42 gives the bytes B then M, the BMP
                                // signature.
                                w.Write((Int16)0x4D42);
                                // This writes a file header that turns the record's bitmap info
                                // and bits into a standalone BMP stream. The file size is 14
                                // header bytes plus the record data from the bitmap info onward.
                                w.Write((Int32)(14 + dataSize - (offBmiSrc - 8)));
                                w.Write((Int16)0);
                                w.Write((Int16)0);
                                // Pixel data offset assumes the bits are the last cbBitsSrc bytes
                                // of the payload. Example: offBmiSrc 80, dataSize 1000 and
                                // cbBitsSrc 800 give 14 + 1000 - 800 - 72 = 142.
                                w.Write((Int32)(14 + dataSize - cbBitsSrc - (offBmiSrc - 8)));
                                // Copies everything from the bitmap info to the end of the payload
                                // from the managed copy made at the top of Parse.
                                w.Write(arr, offBmiSrc - 8, dataSize - (offBmiSrc - 8));
                                w.Flush();
                                w.Seek(0, SeekOrigin.Begin);
                                vdImageDef im = new vdImageDef(doc, doc.Images.getUniqueTableName("emf_"));
                                im.InternalSetBytes(new ByteArray(ms.GetBuffer()));
                                w.Close();
                                doc.Images.AddItem(im);
                                // With a clip outline, the image fills a clone of that outline
                                // instead of its own rectangle.
                                if (plHatch_clip != null)
                                {
                                    vdPolyhatch fig1 = plHatch_clip.Clone(doc) as vdPolyhatch;
                                    fig1.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeImage);
                                    fig1.HatchProperties.DrawBoundary = false;
                                    fig1.HatchProperties.HatchImage = im;
                                    AddFigure(fig1, recordType, IDCount);
                                }
                                else
                                {

                                    vdImage img = new vdImage(doc);
                                    img.ImageDefinition = im;
                                    img.Display = VdConstImg.VdImageWithClipNoBorder;
                                    img.Width = cxDest;
                                    img.Height = cyDest;
                                    // The insertion point is the bottom edge in record
                                    // coordinates, yDest + cyDest, which becomes the lower left
                                    // after AddFigure's Y flip.
                                    img.InsertionPoint = new gPoint(xDest, yDest + cyDest, 0);
                                    AddFigure(img, recordType, IDCount);
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfExtTextOutA:
                    case EmfPlusRecordType.EmfExtTextOutW:
                        if (!isinpath)
                        {
                            if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMREXTTEXTOUTA)))) break;
                            EMREXTTEXTOUTA sel = (EMREXTTEXTOUTA)Marshal.PtrToStructure(data, typeof(EMREXTTEXTOUTA));
                            // Characters lie at offString counted from the record start, one byte
                            // each for the ANSI record and two for the wide one.
                            if (!Fits(dataSize, sel.emrtext.offString - 8L, sel.emrtext.nChars, recordType == EmfPlusRecordType.EmfExtTextOutA ? 1 : 2)) break;

                            vdText text = new vdText(doc);
                            if (recordType == EmfPlusRecordType.EmfExtTextOutA)
                                text.TextString = Marshal.PtrToStringAnsi(new IntPtr(data.ToInt64() + sel.emrtext.offString - 8), sel.emrtext.nChars);
                            else text.TextString = Marshal.PtrToStringUni(new IntPtr(data.ToInt64() + sel.emrtext.offString - 8), sel.emrtext.nChars);
                            getcurrentFontStyle(hdc, text);
                            text.InsertionPoint = new gPoint(sel.emrtext.ptlReference.X, sel.emrtext.ptlReference.Y, 0);
                            // The negative extrusion and the extra half-turn are set together with
                            // the Y flip in AddFigure, on top of the font escapement rotation.
                            text.ExtrusionVector = new MiviTro.Geometry.Vector(0, 0, -1);
                            text.Rotation += Math.PI;
                            updateCurrentPen(hdc, text);
                            AddFigure(text, recordType, IDCount);
                        }
                        break;
                    case EmfPlusRecordType.EmfPolylineTo16:
                    case EmfPlusRecordType.EmfPolyline16:
                    case EmfPlusRecordType.EmfPolyline:
                    case EmfPlusRecordType.EmfPolyBezier:
                    case EmfPlusRecordType.EmfPolyBezier16:
                    case EmfPlusRecordType.EmfPolyLineTo:
                    case EmfPlusRecordType.EmfPolyBezierTo16:
                    case EmfPlusRecordType.EmfPolyBezierTo:
                    case EmfPlusRecordType.EmfPolygon:
                    case EmfPlusRecordType.EmfPolygon16:
                        if (!isinpath)
                        {
                            // The To variants start at the current position, so without one the
                            // record is skipped.
                            if (((recordType == EmfPlusRecordType.EmfPolyBezierTo16)
                                || (recordType == EmfPlusRecordType.EmfPolyBezierTo)
                                || (recordType == EmfPlusRecordType.EmfPolyLineTo)
                                || (recordType == EmfPlusRecordType.EmfPolylineTo16)) && (curPos == null)) 
                            { }
                            else
                            {
                                vdPolyline pl = new vdPolyline(doc);
                                if (recordType == EmfPlusRecordType.EmfPolyBezier16)
                                {
                                    if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYLINE16)))) break;
                                    EMRPOLYLINE16 poly = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                                    if (!PointsFit(poly, dataSize)) break;

                                    POINTS[] pts = poly.apts(data);
                                    POINTS pt0 = pts[0];
                                    // The first point is the start and each following triple is
                                    // one segment. For cpts = 7, segments use points 1 to 3 and 4
                                    // to 6; each end point becomes the next start, and the last
                                    // end is appended after the loop.
                                    for (int i = 1; i < (poly.cpts - 2); i += 3)
                                    {
                                        pl.VertexList.AddRange(getBezierPoints(pt0, pts[i], pts[i + 1], pts[i + 2]));

                                        pt0 = pts[i + 2];
                                    }
                                    pl.VertexList.Add(pt0.x, pt0.y, 0, 0);
                                }
                                else if (recordType == EmfPlusRecordType.EmfPolyBezier)
                                {
                                    if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYLINE)))) break;
                                    EMRPOLYLINE poly = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                                    if (!PointsFit(poly, dataSize)) break;
                                    POINT[] pts = poly.aptl(data);
                                    POINT pt0 = pts[0];
                                    for (int i = 1; i < poly.cptl - 2; i += 3)
                                    {
                                        pl.VertexList.AddRange(getBezierPoints(pt0, pts[i], pts[i + 1], pts[i + 2]));

                                        pt0 = pts[i + 2];
                                    }
                                    pl.VertexList.Add(pt0.X, pt0.Y, 0, 0);
                                }
                                else if (recordType == EmfPlusRecordType.EmfPolyBezierTo16)
                                {
                                    if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYLINE16)))) break;
                                    EMRPOLYLINE16 poly = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                                    if (!PointsFit(poly, dataSize)) break;
                                    POINTS[] pts = poly.apts(data);
                                    // For the 16-bit To variant, the current position is truncated
                                    // to 16-bit integers to serve as the first anchor; the triples
                                    // then start at index 0.
                                    POINTS pt0 = new POINTS() { x = (Int16)curPos.x, y = (Int16)curPos.y };
                                    for (int i = 0; i < poly.cpts - 2; i += 3)
                                    {
                                        pl.VertexList.AddRange(getBezierPoints(pt0, pts[i], pts[i + 1], pts[i + 2]));

                                        pt0 = pts[i + 2];
                                    }
                                    pl.VertexList.Add(pt0.x, pt0.y, 0, 0);
                                }
                                else if (recordType == EmfPlusRecordType.EmfPolyBezierTo)
                                {
                                    if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYLINE)))) break;
                                    EMRPOLYLINE poly = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                                    if (!PointsFit(poly, dataSize)) break;
                                    POINT[] pts = poly.aptl(data);
                                    POINT pt0 = new POINT((int)curPos.x, (int)curPos.y);
                                    for (int i = 0; i < poly.cptl - 2; i += 3)
                                    {
                                        pl.VertexList.AddRange(getBezierPoints(pt0, pts[i], pts[i + 1], pts[i + 2]));

                                        pt0 = pts[i + 2];
                                    }
                                    pl.VertexList.Add(pt0.X, pt0.Y, 0, 0);
                                }
                                else
                                {
                                    if (recordType == EmfPlusRecordType.EmfPolylineTo16 || recordType == EmfPlusRecordType.EmfPolyLineTo)
                                    {
                                        // Polyline-to records start from the current position,
                                        // which becomes the first vertex.
                                        pl.VertexList.Add(curPos);
                                    }
                                    if (recordType == EmfPlusRecordType.EmfPolyline16
                                        || recordType == EmfPlusRecordType.EmfPolygon16 || recordType == EmfPlusRecordType.EmfPolylineTo16)
                                    {
                                        if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYLINE16)))) break;
                                        EMRPOLYLINE16 poly = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                                        if (!PointsFit(poly, dataSize)) break;

                                        POINTS[] pts = poly.apts(data);
                                        for (int i = 0; i < poly.cpts; i++)
                                        {
                                            pl.VertexList.Add(pts[i].x, pts[i].y, 0, 0);
                                        }
                                    }
                                    else
                                    {
                                        if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRPOLYLINE)))) break;
                                        EMRPOLYLINE poly = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                                        if (!PointsFit(poly, dataSize)) break;

                                        POINT[] pts = poly.aptl(data);
                                        for (int i = 0; i < poly.cptl; i++)
                                        {
                                            pl.VertexList.Add(pts[i].X, pts[i].Y, 0, 0);
                                        }
                                    }
                                }
                                if (pl.VertexList.Count > 0)
                                {
                                    // A polyline whose last vertex matches its first is marked
                                    // closed; polygons are always closed and get the brush fill.
                                    if (pl.VertexList.IsClosed())
                                    {
                                        pl.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                    }

                                    if (recordType == EmfPlusRecordType.EmfPolygon16
                                        || recordType == EmfPlusRecordType.EmfPolygon)
                                    {
                                        updateCurrentFill(hdc, pl, false);
                                        pl.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                    }
                                    updateCurrentPen(hdc, pl);
                                    AddFigure(pl, recordType, IDCount);

                                    if (recordType == EmfPlusRecordType.EmfPolylineTo16 || recordType == EmfPlusRecordType.EmfPolyBezierTo16
                                                || recordType == EmfPlusRecordType.EmfPolyLineTo || recordType == EmfPlusRecordType.EmfPolyBezierTo)
                                    {
                                        // The To variants leave the current position at their last
                                        // vertex, ready for the next LineTo or To record.
                                        curPos = pl.VertexList.Last().AsgPoint();
                                    }
                                }
                            }
                        }
                        break;
                    case EmfPlusRecordType.EmfSmallTextOut:
                        if (!isinpath)
                        {
                            // The small text layout is used only for its fixed fields; the
                            // character position and width depend on fOptions, as computed below.
                            if (!Fits(dataSize, 0, 1, Marshal.SizeOf(typeof(EMRSMALLTEXTOUTA)))) break;
                            EMRSMALLTEXTOUTA sel = (EMRSMALLTEXTOUTA)Marshal.PtrToStructure(data, typeof(EMRSMALLTEXTOUTA));
                            // The characters follow the fixed fields, at the offset of cString,
                            // after a clip rectangle unless the without-clip flag is set.
                            // Their width is 1 byte when the ANSI flag is set and 2 bytes
                            // otherwise.
                            long textOff = Marshal.OffsetOf(typeof(EMRSMALLTEXTOUTA), "cString").ToInt64();
                            if ((sel.fOptions & TextOptions.SMALLTEXT_TYPE_WITHOUT_CLIP) != TextOptions.SMALLTEXT_TYPE_WITHOUT_CLIP)
                                textOff += Marshal.SizeOf(typeof(RECTL));
                            if (!Fits(dataSize, textOff, sel.nChars,
                                (sel.fOptions & TextOptions.SMALLTEXT_TYPE_ANSI) == TextOptions.SMALLTEXT_TYPE_ANSI ? 1 : 2)) break;

                            vdText text = new vdText(doc);
                            if ((sel.fOptions & TextOptions.SMALLTEXT_TYPE_ANSI) == TextOptions.SMALLTEXT_TYPE_ANSI)
                                text.TextString = Marshal.PtrToStringAnsi(new IntPtr(data.ToInt64() + textOff), sel.nChars);
                            else text.TextString = Marshal.PtrToStringUni(new IntPtr(data.ToInt64() + textOff), sel.nChars);
                            getcurrentFontStyle(hdc, text);
                            text.InsertionPoint = new gPoint(sel.ptlReference.X, sel.ptlReference.Y, 0);
                            text.ExtrusionVector = new MiviTro.Geometry.Vector(0, 0, -1);
                            text.Rotation += Math.PI;
                            updateCurrentPen(hdc, text);
                            AddFigure(text, recordType, IDCount);
                        }
                        break;
                    // These record types produce no figures; they were still replayed on the DC
                    // above, so any state they change is visible to later records.
                    case EmfPlusRecordType.EmfForceUfiMapping: break;
                    case EmfPlusRecordType.EmfNamedEscpae: break;
                    case EmfPlusRecordType.EmfColorCorrectPalette: break;
                    case EmfPlusRecordType.EmfSetIcmProfileA: break;
                    case EmfPlusRecordType.EmfSetIcmProfileW: break;
                    case EmfPlusRecordType.EmfAlphaBlend: break;
                    case EmfPlusRecordType.EmfSetLayout: break;
                    case EmfPlusRecordType.EmfTransparentBlt: break;
                    case EmfPlusRecordType.EmfReserved117: break;
                    case EmfPlusRecordType.EmfGradientFill: break;
                    case EmfPlusRecordType.EmfSetLinkedUfis: break;
                    case EmfPlusRecordType.EmfSetTextJustification: break;
                    case EmfPlusRecordType.EmfColorMatchToTargetW: break;
                    case EmfPlusRecordType.EmfCreateColorSpaceW: break;
                }
                // Returning true tells the enumeration to continue with the next record.
                return true;
            }
        }
    }
}

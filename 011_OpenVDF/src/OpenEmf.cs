/*
 * Converts an enhanced metafile into drawing entities of a vdDocument. ParseEmfRecord.Enumerate
 * creates a memory device context and has GDI+ enumerate the metafile, calling Parse once per
 * record. Parse first plays each record onto that context. It then reads back the selected pen,
 * brush, font, path and world transform, and turns drawing records into polylines, hatches, arcs,
 * ellipses, texts and images. The nested structs describe record layouts that Parse reads through
 * raw pointers, after size checks on the variable-length arrays. AddFigure maps each figure with
 * the world transform and a Y flip and collects it, and Enumerate adds the whole collection to the
 * model at the end.
 */
namespace OpenVDF
{
  using System;
  using System.Collections.Generic;
  using System.Drawing;
  using System.Drawing.Imaging;
  using System.IO;
  using System.Runtime.InteropServices;
  using ConversionUtilities;
  using MiviTro.Geometry;
  using MiviTro.Professional.Constants;
  using MiviTro.Professional.vdCollections;
  using MiviTro.Professional.vdFigures;
  using MiviTro.Professional.vdObjects;
  using MiviTro.Professional.vdPrimaries;
  using MiviTro.Render;
  using MiviTro.Render.GDIDraw;
  using ClippingOperation = MiviTro.Geometry.GpcWrapper.ClippingOperation;

  /// <summary>
  /// Holds no state of its own; it contains the record layouts and ParseEmfRecord, which does the
  /// import.
  /// </summary>
  internal class OpenEmf
  {
    public OpenEmf()
    {
    }

    // ' ENHMETAHEADER WRECORD = HEADER RECORD
    [StructLayout(LayoutKind.Sequential)]
    public class ENHMETAHEADER
    {
      // Rectangle structure that specifies the dimensions of the
      // bounding rectangle, in device units
      public int rclBounds_left;
      public int rclBounds_top;
      public int rclBounds_right;
      public int rclBounds_bottom;

      // Rectangle structure that specifies the dimensions of the
      // bounding rectangle, in .01 millimeter units.
      public int rclFrame_left;
      public int rclFrame_top;
      public int rclFrame_right;
      public int rclFrame_bottom;

      // Must be ENHMETA_SIGNATURE.
      public int dSignature;

      // Note that the EMF 1 spec incorrectly said this should be
      // set to 0x10000 (this precedes the correct "high word = major,
      // low word = minor" spec by approximately 7 years).
      public int nVersion;

      public int nBytes;    // Size of the enhanced metafile, in bytes
      public int nRecords;  // Number of records in the enhanced metafile
      public short nHandles;    // Number of handles in the handle table
      public short sReserved;   // Reserved.

      public int nDescription;  // Number of chars in the Unicode description
      public int offDescription;// Offset to the Unicode description

      public int nPalEntries;   // Number of entries in the palette.

      public int szlDevice_cx;   // num of pixels in reference (device) horizontal
      public int szlDevice_cy;  // num of pixels in reference (device) vertical
      public int szlMillimeters_cx;  // num of millimeters in reference (device) horizontal
      public int szlMillimeters_cy;  // num of millimeters in reference (device) vertical
      public int cbPixelFormat;
      public int offPixelFormat;
      public int bOpenGL;

      /// <summary>
      /// A zero signature marks the default instance that Clear and the field initializer create,
      /// so it means no header record has been read yet. Parse then skips the progress update, and
      /// AddFigure skips the bounds shift.
      /// </summary>
      public bool IsEmpty { get { return dSignature == 0; } }
    }

    /// <summary>
    /// Presents the data of one record as a sequence of 32-bit ints, so a case in Parse can read
    /// fixed fields by index; emr[0] is the first int after the type and size pair.
    /// </summary>
    private class ENHMETARECORD
    {
      /// <summary>
      /// Points at the data passed to Parse. The ints are copied from it on first index, so the
      /// wrapper is used within that same Parse call.
      /// </summary>
      private IntPtr m_ptr;
      /// <summary>
      /// Byte count of the data. Integer division by four drops any trailing bytes that don't fill
      /// a whole int.
      /// </summary>
      private int dataSize;
      /*
       *  Creates a new ENHMETARECORD instance.
       *
       *  PARAMS
       *     ptr  [I] Pointer to the start of the record.
       */

      public ENHMETARECORD(IntPtr ptr, int datasize)
      {
        m_ptr = ptr;
        this.dataSize = datasize;
      }

      #region Implementation
      private int[] items = null;
      /// <summary>
      /// Copies the data on first access and caches it, so later indexes cost no further
      /// marshalling. With a dataSize of 10 the array holds 2 ints, and the last 2 bytes are never
      /// read.
      /// </summary>
      private int[] Items
      {
        get
        {
          if (items != null)
          {
            return items;
          }

          int count = this.dataSize / 4;
          items = new int[count];

          if (count > 0)
          {
            // Copy the whole array to ints at once
            Marshal.Copy(m_ptr, items, 0, count);
          }

          return items;
        }
      }

      #endregion

      #region Indexer
      /*
       *  Returns the item at the specified offset.
       *
       *  PARAMS
       *     offset [I] Index to the requested item (0 based).
       */

      public int this[int index]
      {
        // Returns 0 for any index outside the copied ints, because the exception is swallowed
        // here. A record shorter than expected therefore yields zeros instead of throwing out of
        // Parse.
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
      #endregion
    }

    /// <summary>
    /// Alignment flags read back from GetTextAlign. TA_LEFT and TA_TOP are both zero, so they add
    /// nothing to the masks built in getcurrentFontStyle.
    /// </summary>
    private enum TextAlign : int
    {
      TA_LEFT = 0x0000,
      TA_RIGHT = 0x0002,
      TA_CENTER = 0x0006,
      TA_TOP = 0x0000,
      TA_BOTTOM = 0x0008,
      TA_BASELINE = 0x0018
    }

    private enum PenStyles : int
    {
      PS_SOLID = 0x00000000,
      PS_DASH = 0x00000001,
      PS_DOT = 0x00000002,
      PS_DASHDOT = 0x00000003,
      PS_DASHDOTDOT = 0x00000004,
      PS_NULL = 0x00000005,
      PS_INSIDEFRAME = 0x00000006,
      PS_USERSTYLE = 0x00000007,
      PS_ALTERNATE = 0x00000008,
    }

    /// <summary>
    /// Only BS_NULL is compared in this code, so every other style is treated as a solid fill in
    /// the brush colour.
    /// </summary>
    private enum BrushStyles : int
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
      BS_MONOPATTERN = 9,
    }

    /// <summary>
    /// Bits of the fOptions field of a small-text record. The ANSI bit selects 1-byte characters,
    /// and WITHOUT_CLIP means no clipping rectangle sits before the text.
    /// </summary>
    private enum TextOptions : int
    {
      SMALLTEXT_TYPE_ANSI = 512,
      SMALLTEXT_TYPE_WITHOUT_CLIP = 256,
    }

    /// <summary>
    /// Clip combination modes carried by a SelectClipPath record; Parse maps them to polygon
    /// clipping operations.
    /// </summary>
    private enum CombineRgn : int
    {
      RGN_AND = 1,
      RGN_OR = 2,
      RGN_XOR = 3,
      RGN_DIFF = 4,
      RGN_COPY = 5,
      RGN_MIN = RGN_AND,
      RGN_MAX = RGN_COPY,
    }

    /// <summary>
    /// Point-type bytes returned by GetPath. PT_MOVETO equals PT_LINETO plus PT_BEZIERTO, so the
    /// EndPath handling tests it by equality before testing the other two as bits.
    /// </summary>
    private enum PathTypes : int
    {
      PT_CLOSEFIGURE = 0x01,
      PT_LINETO = 0x02,
      PT_BEZIERTO = 0x04,
      PT_MOVETO = 0x06,
    }

    /// <summary>
    /// The 8-byte type and size pair at the start of every record. The data handed to Parse begins
    /// after this pair, while offsets stored inside records count from the record start, which is
    /// why Parse subtracts 8 from them.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMR
    {
      public int iType;
      public int nSize;
    }

    /// <summary>
    /// Text description inside an ExtTextOut record. offString locates the characters, counted from
    /// the record start, and nChars gives how many there are.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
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
    /// Used for both the ANSI and the wide ExtTextOut records. Parse reads only this shared fixed
    /// part and picks the character width from the record type.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMREXTTEXTOUTA
    {
      public RECTL rclBounds;
      public int iGraphicsMode;
      public float exScale;
      public float eyScale;
      public EMRTEXT emrtext;
    }

    /// <summary>
    /// Fixed part of a point-list record. _aptl is declared with one element only to mark where the
    /// variable-length point array begins. aptl walks cptl points from that offset in the raw data,
    /// so callers check the record size first with PolyRecordFits.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRPOLYLINE
    {
      public RECTL rclBounds;
      public int cptl;
      [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
      private POINT[] _aptl;
      /// <summary>
      /// Reads the points straight from data rather than from the marshalled copy, which holds only
      /// the first point. Each step advances by the marshalled size of POINT.
      /// </summary>
      public POINT[] aptl(IntPtr data)
      {
        int step = Marshal.SizeOf(typeof(POINT));
        int byvaloffset = (int)Marshal.OffsetOf(typeof(EMRPOLYLINE), "_aptl").ToInt64();
        IntPtr padress = new IntPtr(data.ToInt64() + byvaloffset);
        POINT[] apts = new POINT[cptl];
        for (int i = 0; i < cptl; i++)
        {
          apts[i] = (POINT)Marshal.PtrToStructure(padress, typeof(POINT));
          padress = new IntPtr(padress.ToInt64() + step);
        }

        return apts;
      }
    }

    /// <summary>
    /// 16-bit point used by the *16 record variants. The Bezier helper widens it to POINT before
    /// sampling.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct POINTS
    {
      public short x;
      public short y;
    }

    /// <summary>
    /// Same layout as EMRPOLYLINE but with 16-bit points; apts reads cpts of them from the raw
    /// data.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRPOLYLINE16
    {
      public RECTL rclBounds;
      public int cpts;
      [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
      private POINTS[] _apts;
      public POINTS[] apts(IntPtr data)
      {
        int step = Marshal.SizeOf(typeof(POINTS));
        int byvaloffset = (int)Marshal.OffsetOf(typeof(EMRPOLYLINE16), "_apts").ToInt64();
        IntPtr padress = new IntPtr(data.ToInt64() + byvaloffset);
        POINTS[] apts = new POINTS[cpts];
        for (int i = 0; i < cpts; i++)
        {
          apts[i] = (POINTS)Marshal.PtrToStructure(padress, typeof(POINTS));
          padress = new IntPtr(padress.ToInt64() + step);
        }

        return apts;
      }
    }

    [StructLayout(LayoutKind.Sequential)]
    private struct EMRSETBRUSHORGEX
    {
      public POINT ptlOrigin;
    }

    /// <summary>
    /// Fixed part of a multi-polyline record: nPolys per-polygon counts followed by cptl points.
    /// Both arrays vary in length, so the declared one-element fields serve only to mark offsets.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRPOLYPOLYLINE
    {
      public RECTL rclBounds;
      public int nPolys;
      public int cptl;
      [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
      private int[] _aPolyCounts;
      [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
      private POINT[] _aptl;
      /// <summary>
      /// Reads nPolys 4-byte counts starting at the counts array.
      /// </summary>
      public int[] aPolyCounts(IntPtr data)
      {
        int step = 4;
        int byvaloffset = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64();
        IntPtr padress = new IntPtr(data.ToInt64() + byvaloffset);
        int[] apts = new int[nPolys];
        for (int i = 0; i < nPolys; i++)
        {
          apts[i] = (int)Marshal.PtrToStructure(padress, typeof(int));
          padress = new IntPtr(padress.ToInt64() + step);
        }

        return apts;
      }
      /// <summary>
      /// The points follow the counts array, so they start at the counts offset plus 4 bytes per
      /// polygon, not at the declared offset of _aptl. With nPolys 3, the first point lies 12 bytes
      /// after the first count.
      /// </summary>
      public POINT[] apts(IntPtr data)
      {
        int step = Marshal.SizeOf(typeof(POINT));
        int byvaloffset = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE), "_aPolyCounts").ToInt64();
        IntPtr padress = new IntPtr(data.ToInt64() + byvaloffset + nPolys * 4);
        POINT[] apts = new POINT[cptl];
        for (int i = 0; i < cptl; i++)
        {
          apts[i] = (POINT)Marshal.PtrToStructure(padress, typeof(POINT));
          padress = new IntPtr(padress.ToInt64() + step);
        }

        return apts;
      }
    }

    /// <summary>
    /// 16-bit variant of EMRPOLYPOLYLINE, read in the same way.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRPOLYPOLYLINE16
    {
      public RECTL rclBounds;
      public int nPolys;
      public int cpts;
      [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
      private int[] _aPolyCounts;
      [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
      private POINTS[] _apts;
      public int[] aPolyCounts(IntPtr data)
      {
        int step = 4;
        int byvaloffset = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64();
        IntPtr padress = new IntPtr(data.ToInt64() + byvaloffset);
        int[] apts = new int[nPolys];
        for (int i = 0; i < nPolys; i++)
        {
          apts[i] = (int)Marshal.PtrToStructure(padress, typeof(int));
          padress = new IntPtr(padress.ToInt64() + step);
        }

        return apts;
      }
      public POINTS[] apts(IntPtr data)
      {
        int step = Marshal.SizeOf(typeof(POINTS));
        int byvaloffset = (int)Marshal.OffsetOf(typeof(EMRPOLYPOLYLINE16), "_aPolyCounts").ToInt64();
        IntPtr padress = new IntPtr(data.ToInt64() + byvaloffset + nPolys * 4);
        POINTS[] apts = new POINTS[cpts];
        for (int i = 0; i < cpts; i++)
        {
          apts[i] = (POINTS)Marshal.PtrToStructure(padress, typeof(POINTS));
          padress = new IntPtr(padress.ToInt64() + step);
        }

        return apts;
      }
    }

    [StructLayout(LayoutKind.Sequential)]
    private struct RECTL
    {
      public int left;
      public int top;
      public int right;
      public int bottom;
    }

    [StructLayout(LayoutKind.Sequential)]
    private struct RGNDATAHEADER
    {
      public int dwSize;
      public int iType;
      public int nCount;
      public int nRgnSize;
      public RECTL rcBound;
    }

    /// <summary>
    /// Buffer is a pointer-sized placeholder where the region rectangles begin. The FillRgn
    /// handling subtracts IntPtr.Size from the struct size to find that spot.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct RGNDATA
    {
      public RGNDATAHEADER rdh;
      public IntPtr Buffer;
    }

    /// <summary>
    /// Fixed part of a FillRgn record; the region rectangles follow RgnData's header in the raw
    /// data.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRFILLRGN
    {
      public RECTL rclBounds;
      public int cbRgnData;
      public int ihBrush;
      public RGNDATA RgnData;
    }

    [StructLayout(LayoutKind.Sequential)]
    private struct LOGPEN
    {
      public uint lopnStyle;
      public POINT lopnWidth;
      public int lopnColor;
    }

    /// <summary>
    /// Only elpWidth and elpColor are read, by updateCurrentPen.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Auto)]
    private struct EXTLOGPEN
    {
      public int elpPenStyle;
      public int elpWidth;
      public uint elpBrushStyle;
      public int elpColor;
      public IntPtr elpHatch;
      public int elpNumEntries;
      public IntPtr elpStyleEntry;
    }

    [StructLayout(LayoutKind.Sequential)]
    private struct LOGBRUSH
    {
      public uint lbStyle;
      public int lbColor;
      public IntPtr lbHatch;
    }

    /// <summary>
    /// getcurrentFontStyle reads only the height, escapement, weight, italic, underline, strike-out
    /// and face name.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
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
    /// The only field after the type and size pair, so Parse reads it directly from data.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRSELECTCLIPPATH
    {
      public CombineRgn iMode;
    }

    /// <summary>
    /// Of each bitmap record layout, Parse reads only the destination position and size, offBmiSrc
    /// and cbBitsSrc.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    private struct EMRSTRETCHDIBITS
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

    [StructLayout(LayoutKind.Sequential)]
    private struct EMRSETDIBITSTODEVICE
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

    [StructLayout(LayoutKind.Sequential)]
    private struct EMRSTRETCHBLT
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
    private struct EMRBITBLT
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

    /// <summary>
    /// cString marks where the text starts when no clip rectangle is present. Otherwise a RECTL
    /// sits between it and the text, and Parse adds that to the offset. This layout is used for
    /// both ANSI and wide text.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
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

    [StructLayout(LayoutKind.Sequential)]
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

    [StructLayout(LayoutKind.Sequential)]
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

    [StructLayout(LayoutKind.Sequential)]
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

    [StructLayout(LayoutKind.Sequential)]
    private struct EMREXTSELECTCLIPRGN
    {
      public int cbRgnData;
      public CombineRgn iMode;
      public RGNDATA RgnData;
    }

    /// <summary>
    /// Keeps parser state across the records of one enumeration: current point, path and clip
    /// outlines, the header and a record counter. Clear resets it at the start of each Enumerate.
    /// </summary>
    internal class ParseEmfRecord
    {
      /// <summary>
      /// Value that GetTextColor returns on failure; the text then keeps its pen colour.
      /// </summary>
      private const uint CLR_INVALID = 0xffffffff;
      private EmfManage emfmanage;
      /// <summary>
      /// True between BeginPath and EndPath. While it is set, drawing records add nothing, because
      /// GDI gathers their outlines into the path that EndPath reads back.
      /// </summary>
      private bool isinpath;
      /// <summary>
      /// Marks that s_curPos holds a saved point. Only one level is kept: a second SaveDC
      /// overwrites the first, and RestoreDC clears the mark.
      /// </summary>
      private bool is_save;
      /// <summary>
      /// Outline of the last completed path, built at EndPath. FillPath, StrokePath and
      /// SelectClipPath clone it, so it stays usable until the next BeginPath clears it.
      /// </summary>
      private vdPolyhatch plHatch;
      /// <summary>
      /// Clip outline from SelectClipPath. It is used only when a bitmap record arrives, to turn
      /// the bitmap into an image-filled hatch.
      /// </summary>
      private vdPolyhatch plHatch_clip;
      /// <summary>
      /// Current drawing position in record coordinates, null until MoveToEx. LineTo and the "To"
      /// poly records do nothing while it is null.
      /// </summary>
      private gPoint curPos;
      private gPoint s_curPos;
      /// <summary>
      /// Figures collected during enumeration. They are kept apart from the model until Enumerate
      /// adds them in one step at the end.
      /// </summary>
      private vdEntities entities;
      /// <summary>
      /// Resets all per-import state so a parser can run Enumerate again. The header goes back to a
      /// zero signature and the counter to 1.
      /// </summary>
      private void Clear()
      {
        header = new ENHMETAHEADER();
        this.entities = new vdEntities();
        entities.SetUnRegisterDocument(doc);
        IDCount = 1;
        isinpath = false;
        is_save = false;
        plHatch = null;
        plHatch_clip = null;
        curPos = null;
        s_curPos = null;
      }
      private MiviTro.Professional.vdObjects.vdDocument doc { get { return emfmanage._Document; } }
      /// <summary>
      /// Memory device context that records are played onto; it is nonzero only while Enumerate
      /// runs.
      /// </summary>
      private IntPtr hdc = IntPtr.Zero;
      private ENHMETAHEADER header = new ENHMETAHEADER();
      /// <summary>
      /// Counts records seen, starting at 1, and drives the progress bar.
      /// </summary>
      private int IDCount = 1;

      public ParseEmfRecord(EmfManage _emfmanage)
      {
        this.emfmanage = _emfmanage;
        this.entities = new vdEntities();
        entities.SetUnRegisterDocument(doc);
      }

      /// <summary>
      /// Returns false without touching the document when no metafile or header is loaded.
      /// Otherwise it clears the document, suspends external references, the action stack and undo,
      /// and enumerates every record through Parse. Afterwards it adds the collected entities and
      /// switches to 2D wire mode. Returns false if enumeration threw; entities gathered before the
      /// exception are still added.
      /// </summary>
      public bool Enumerate()
      {
        if (emfmanage._Emf == null || emfmanage.Emf_header == null)
        {
          return false;
        }

        doc.ClearAll();
        // These three settings are restored at the end of the method, after the entities are
        // added, whether or not enumeration succeeded.
        bool disableExternalRefs = doc.DisableExternalReferencesLoad;
        doc.DisableExternalReferencesLoad = true;
        doc.FreezeActionsStack.Push(true);
        doc.UndoHistory.PushEnable(false);
        Rectangle ActualSize = emfmanage.Emf_header.Bounds;
        // Renders into a box 2000 units high, with the width scaled by the header's aspect ratio;
        // bounds of 400 by 300 give 2666 by 2000.
        ActualSize = new Rectangle(0, 0, (int)(2000.0 * (double)(emfmanage.Emf_header.Bounds.Width) / (double)(emfmanage.Emf_header.Bounds.Height)), 2000);
        IntPtr screendc = GDI.GetDC(IntPtr.Zero);
        // Parse reads pens, brushes, font, path and transform back from this context after each
        // record is played, so it must exist before enumeration starts.
        this.hdc = GDI.CreateCompatibleDC(screendc);

        Graphics graphcs = Graphics.FromHdc(hdc);
        graphcs.PageUnit = GraphicsUnit.Pixel;
        bool result = false;
        doc.MeterProgress.start("Importing Drawing", 100);
        try
        {
          // Clear runs inside the try, so every import starts from empty state. That includes the
          // zero-signature header, which keeps progress updates off until the header record
          // arrives.
          Clear();
          // Parse is called once per record, and its true return keeps the enumeration going.
          graphcs.EnumerateMetafile(emfmanage._Emf, ActualSize, ActualSize, GraphicsUnit.Pixel, Parse, IntPtr.Zero);

          result = true;
          doc.ZoomExtents();

        }
        catch (Exception ex)
        {
          result = false;
          doc.RaiseGenericError("vdDocument.Open", ex.Message);
        }

        // The context is released before the entities are added. hdc is reset to zero, so any
        // later Parse call treats the parser as having no context.
        GDI.DeleteDC(hdc);
        this.hdc = IntPtr.Zero;
        GDI.ReleaseDC(IntPtr.Zero, screendc);
        doc.MeterProgress.stop();
        doc.Model.Entities.AddItems(this.entities.ArrayItems.ArrayItems);
        doc.RenderMode = vdRender.Mode.Wire2d;
        // Zooms to a window from the origin sized by the header bounds' width and height.
        doc.Model.ZoomWindow(new gPoint(), new gPoint(emfmanage.Emf_header.Bounds.Width, emfmanage.Emf_header.Bounds.Height));
        doc.EnsureDefaults();

        doc.FreezeActionsStack.Pop();
        doc.UndoHistory.PopEnable();
        doc.DisableExternalReferencesLoad = disableExternalRefs;
        return result;
      }

      /// <summary>
      /// Cubic Bezier x coordinate in Bernstein form at parameter t; Y computes y the same way. For
      /// x values 0, 0, 10 and 10 at t 0.5, the terms are 0, 0, 3.75 and 1.25, giving 5.
      /// </summary>
      private static double X(double t, double x0, double x1, double x2, double x3)
      {
        return (double)(x0 * Math.Pow((1 - t), 3) +
                           x1 * 3 * t * Math.Pow((1 - t), 2) +
                           x2 * 3 * Math.Pow(t, 2) * (1 - t) +
                             x3 * Math.Pow(t, 3));
      }
      private static double Y(double t, double y0, double y1, double y2, double y3)
      {
        return (double)(y0 * Math.Pow((1 - t), 3) +
                         y1 * 3 * t * Math.Pow((1 - t), 2) +
                         y2 * 3 * Math.Pow(t, 2) * (1 - t) +
                         y3 * Math.Pow(t, 3));
      }
      /// <summary>
      /// True when count items of itemSize bytes, starting at offset, lie inside the dataSize bytes
      /// of data. The long arithmetic keeps large counts from wrapping around. With offset 20,
      /// dataSize 44 and 8-byte items, 3 items pass (44 ≤ 44) and 4 fail (52). A negative offset or
      /// count fails.
      /// </summary>
      private static bool RecordHolds(int dataSize, long offset, long count, int itemSize)
      {
        return offset >= 0 && count >= 0 && offset + count * itemSize <= dataSize;
      }

      /// <summary>
      /// Checks a point-list record before its points are read. The data must hold the fixed
      /// struct, the count right after the RECTL must be positive, and all points must fit after
      /// the array offset.
      /// </summary>
      private static bool PolyRecordFits(IntPtr data, int dataSize, bool is16)
      {
        Type recType = is16 ? typeof(EMRPOLYLINE16) : typeof(EMRPOLYLINE);
        if (data == IntPtr.Zero || dataSize < Marshal.SizeOf(recType))
        {
          return false;
        }
        int count = Marshal.ReadInt32(data, Marshal.SizeOf(typeof(RECTL)));
        long offset = Marshal.OffsetOf(recType, is16 ? "_apts" : "_aptl").ToInt64();
        return count > 0 && RecordHolds(dataSize, offset, count, is16 ? Marshal.SizeOf(typeof(POINTS)) : Marshal.SizeOf(typeof(POINT)));
      }

      /// <summary>
      /// Same check for multi-polyline records. The counts array must fit after its offset, and the
      /// points must fit after the counts; a point count of zero passes. Parse keeps per-polygon
      /// counts within the total through its cpt &lt; pt.Length guard.
      /// </summary>
      private static bool PolyPolyRecordFits(IntPtr data, int dataSize, bool is16)
      {
        Type recType = is16 ? typeof(EMRPOLYPOLYLINE16) : typeof(EMRPOLYPOLYLINE);
        if (data == IntPtr.Zero || dataSize < Marshal.SizeOf(recType))
        {
          return false;
        }
        int rectSize = Marshal.SizeOf(typeof(RECTL));
        int polys = Marshal.ReadInt32(data, rectSize);
        int count = Marshal.ReadInt32(data, rectSize + 4);
        long offset = Marshal.OffsetOf(recType, "_aPolyCounts").ToInt64();
        return RecordHolds(dataSize, offset, polys, 4) &&
          RecordHolds(dataSize, offset + polys * 4L, count, is16 ? Marshal.SizeOf(typeof(POINTS)) : Marshal.SizeOf(typeof(POINT)));
      }

      /// <summary>
      /// Widens the 16-bit points and samples the curve exactly like the POINT overload.
      /// </summary>
      private static gPoints getBezierPoints(POINTS pt0, POINTS pt1, POINTS pt2, POINTS pt3)
      {
        return getBezierPoints(new POINT(pt0.x, pt0.y), new POINT(pt1.x, pt1.y), new POINT(pt2.x, pt2.y), new POINT(pt3.x, pt3.y));
      }

      /// <summary>
      /// Samples 16 points at t = 0, 1/16, … 15/16. The end point at t = 1 is left out, so joined
      /// segments list their shared point once, and callers add the final end point after the last
      /// segment.
      /// </summary>
      private static gPoints getBezierPoints(POINT pt0, POINT pt1, POINT pt2, POINT pt3)
      {
        double dt = 1.0 / 16.0;
        gPoints pts = new gPoints();

        for (double t = 0.0; t < 1.0; t += dt)
        {
          pts.Add(X(t, pt0.X, pt1.X, pt2.X, pt3.X),
                Y(t, pt0.Y, pt1.Y, pt2.Y, pt3.Y), 0);
        }

        return pts;
      }

      /*
       *  Retrieves the current brush.
       */
      private LOGBRUSH CurBrush(IntPtr hdc)
      {
        // Starts from BS_NULL, so with no brush selected the caller sees no fill. Otherwise the
        // brush's LOGBRUSH is copied through a temporary unmanaged block that is freed right
        // after.
        LOGBRUSH br = new LOGBRUSH();
        br.lbStyle = (uint)BrushStyles.BS_NULL;

        IntPtr currentBrushHandle = GDI.GetCurrentObject(hdc, ObjectType.OBJ_BRUSH);

        if (currentBrushHandle != IntPtr.Zero)
        {
          int size = Marshal.SizeOf(typeof(LOGBRUSH));
          IntPtr lb = Marshal.AllocCoTaskMem(size);
          GDI.GetObject(currentBrushHandle, size, lb);
          br = (LOGBRUSH)Marshal.PtrToStructure(lb, typeof(LOGBRUSH));
          Marshal.FreeCoTaskMem(lb);
        }

        return br;
      }


      /// <summary>
      /// Gives the figure a solid, borderless fill in the brush colour when the selected brush is
      /// anything but BS_NULL; hatched and pattern brushes also become solid fills. With no brush,
      /// the figure's hatch properties are left as they were.
      /// </summary>
      private void updateCurrentFill(IntPtr hdc, IvdHatchFigure hatched, bool forcefill)
      {
        LOGBRUSH myBrush = CurBrush(hdc);

        if (myBrush.lbStyle != (uint)BrushStyles.BS_NULL)
        {
          hatched.HatchProperties = new vdHatchProperties();
          hatched.HatchProperties.FillColor = new vdColor(vdColor.FromRGB(myBrush.lbColor));
          hatched.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
          hatched.HatchProperties.DrawBoundary = false;
        }
      }
      /// <summary>
      /// Copies colour and width from the selected extended pen, clamping a negative width to 0.
      /// For text, the text colour then replaces the pen colour unless GetTextColor fails.
      /// </summary>
      private static void updateCurrentPen(IntPtr hdc, vdFigure fig)
      {

        IntPtr currentPenHandle = GDI.GetCurrentObject(hdc, ObjectType.OBJ_EXTPEN);

        if (currentPenHandle != IntPtr.Zero)
        {
          int size = Marshal.SizeOf(typeof(EXTLOGPEN));
          IntPtr lp = Marshal.AllocCoTaskMem(size);
          GDI.GetObject(currentPenHandle, size, lp);
          EXTLOGPEN data = (EXTLOGPEN)Marshal.PtrToStructure(lp, typeof(EXTLOGPEN));
          Marshal.FreeCoTaskMem(lp);

          fig.PenColor = new vdColor(vdColor.FromRGB(data.elpColor));
          fig.PenWidth = Math.Max(0, data.elpWidth);

        }
        if (fig is vdText)
        {
          uint textColor = GDI.GetTextColor(hdc);
          if (textColor != CLR_INVALID)
          {
            fig.PenColor.SystemColor = vdColor.FromRGB((int)textColor);
          }
        }
      }
      /// <summary>
      /// Sets height, rotation, alignment and a text style from the selected font and the context's
      /// text alignment. Without a selected font, the text keeps its defaults.
      /// </summary>
      private void getcurrentFontStyle(IntPtr hdc, vdText text)
      {
        IntPtr currentFontHandle = GDI.GetCurrentObject(hdc, ObjectType.OBJ_FONT);

        if (currentFontHandle != IntPtr.Zero)
        {
          int size = Marshal.SizeOf(typeof(LOGFONT));
          IntPtr lp = Marshal.AllocCoTaskMem(size);
          GDI.GetObject(currentFontHandle, size, lp);
          LOGFONT data = (LOGFONT)Marshal.PtrToStructure(lp, typeof(LOGFONT));
          Marshal.FreeCoTaskMem(lp);
          // Uses 0.7 of the absolute font height, so lfHeight -20 gives a text height of 14; the
          // sign of lfHeight is dropped.
          text.Height = Math.Abs(data.lfHeight * .7);
          // Escapement is in tenths of a degree, so 900 becomes π/2 radians.
          text.Rotation = (data.lfEscapement * Math.PI / 1800.0);
          int align = GDI.GetTextAlign(hdc);
          // The horizontal mask is 6 and the vertical mask is 24. With TA_BASELINE and TA_CENTER
          // set, horalign is 6 and veralign is 24, and both are cast to the justification enums as
          // raw values.
          int horalign = (int)((int)TextAlign.TA_CENTER | (int)TextAlign.TA_RIGHT | (int)TextAlign.TA_LEFT) & align;
          int veralign = (int)((int)TextAlign.TA_BASELINE | (int)TextAlign.TA_BOTTOM | (int)TextAlign.TA_TOP) & align;
          text.HorJustify = (VdConstHorJust)horalign;
          text.VerJustify = (VdConstVerJust)veralign;
          // Builds a style name from the face and flags, with an underscore after each flag slot
          // whether or not the flag is set. A face "Face" that is bold and italic gives
          // "FaceBOLD_ITALIC___", so each flag combination gets its own style name.
          string id = data.lfFaceName;
          if (data.lfWeight >= 700)
          {
            id += "BOLD";
          }
          id += "_";
          if (data.lfItalic == 1)
          {
            id += "ITALIC";
          }
          id += "_";
          if (data.lfUnderline == 1)
          {
            id += "UNDERLINE";
          }
          id += "_";
          if (data.lfStrikeOut == 1)
          {
            id += "STRIKEOUT";
          }
          id += "_";
          vdTextstyle style = doc.TextStyles.Add(id);
          style.Bold = (data.lfWeight >= 700);
          style.IsItalic = (data.lfItalic == 1);
          style.IsUnderLine = (data.lfUnderline == 1);
          style.IsStrikeOut = (data.lfStrikeOut == 1);
          style.FontFile = data.lfFaceName;

          text.Style = style;
        }
      }

      /// <summary>
      /// Maps a figure from record coordinates and adds it to the collection. The context's world
      /// transform is combined with a Y flip and a shift taken from the header bounds; the shift
      /// applies only once the header record has been parsed.
      /// </summary>
      private void AddFigure(vdFigure fig, EmfPlusRecordType recordType, int cpos)
      {
        Matrix mtx = new Matrix();
        GDI.XFORM xform;

        if (GDI.GetWorldTransform(hdc, out xform))
        {
          mtx.A00 = xform.eM11;
          mtx.A10 = xform.eM12;
          mtx.A01 = xform.eM21;
          mtx.A11 = xform.eM22;
          mtx.A03 = xform.eDx;
          mtx.A13 = xform.eDy;

          // When the x and y scales match in size to within 0.001, A11 is set to exactly ±|A00|,
          // keeping its sign. Small rounding differences then don't count as non-uniform scale in
          // the test below.
          if (Globals.AreEqual(Math.Abs(mtx.A00), Math.Abs(mtx.A11), 0.001))
          {
            mtx.A11 = mtx.A11 < 0 ? -Math.Abs(mtx.A00) : Math.Abs(mtx.A00);
          }
        }
        // Ratio of the transformed x-axis length to the y-axis length; a value of 1 means uniform
        // scale.
        double dstScale = Math.Abs(mtx.Xdir.Length) / Math.Abs(mtx.Ydir.Length);
        Matrix mtx_ = new Matrix();
        mtx_.ScaleMatrix(1, -1, 1);
        if (!header.IsEmpty)
        {
          mtx_.TranslateMatrix(-emfmanage.Emf_header.Bounds.Left, emfmanage.Emf_header.Bounds.Top + emfmanage.Emf_header.Bounds.Bottom - emfmanage.Emf_header.Bounds.Top, 0);
        }
        // Uniformly scaled figures are transformed directly. Otherwise the figure goes
        // untransformed into a new, uniquely named block, and an insert of that block carries the
        // transform.
        if (Globals.AreEqual(dstScale, 1, 0.001))
        {
          fig.Transformby(mtx * mtx_);
          this.entities.AddItem(fig);
        }
        else
        {
          vdBlock blk = doc.Blocks.Add(doc.Blocks.getUniqueTableName("emf_scale_"));
          blk.Entities.AddItem(fig);
          vdInsert ins = new vdInsert(doc);
          ins.Block = blk;
          ins.Transformby(mtx * mtx_);
          this.entities.AddItem(ins);
        }
      }

      /// <summary>
      /// Handles one record: updates progress, plays the record onto the context, then turns
      /// drawing records into figures using the context's state. It returns true whenever it
      /// returns, so the enumeration runs to the end.
      /// </summary>
      public bool Parse(EmfPlusRecordType recordType, int flags, int dataSize, IntPtr data, PlayRecordCallback callbackData)
      {
        if (!header.IsEmpty)
        {
    // Progress is the record counter divided by the header's record count, so it stays off until
    // the header record has been parsed.
    doc.MeterProgress.SetProgressBarPercent((double)IDCount / (double)header.nRecords);

        }
        IDCount++;
        ENHMETARECORD emr = new ENHMETARECORD(data, dataSize);
        byte[] buffer = null;
        // The copy feeds both PlayRecord and the bitmap bytes written out for Blt records.
        if (data != IntPtr.Zero)
        {
          buffer = new byte[dataSize];
          Marshal.Copy(data, buffer, 0, dataSize);
        }
        // Playing the record first means the pen, brush, font, path and transform read back from
        // hdc below already include this record's effect. If playback came after the switch, each
        // record would see the previous record's state.
        emfmanage._Emf.PlayRecord(recordType, flags, dataSize, buffer);
 
        // Without a context, records after the header are only counted and played.
        if (hdc == IntPtr.Zero && !header.IsEmpty)
        {
          return true;
        }

        switch (recordType)
        {
          case EmfPlusRecordType.EmfHeader:
            {
              // Stores the header, so the record count and the IsEmpty checks work from here on.
              this.header = (ENHMETAHEADER)Marshal.PtrToStructure(data, typeof(ENHMETAHEADER));
              if (hdc == IntPtr.Zero)
              {
                return true;
              }
              this.doc.Background = vdColor.FromRGB((int)GDI.GetBkColor(hdc));
            } break;
          case EmfPlusRecordType.EmfPolyPolygon:
          case EmfPlusRecordType.EmfPolyPolyline:
          case EmfPlusRecordType.EmfPolyPolygon16:
          case EmfPlusRecordType.EmfPolyPolyline16:
            {
              // Skipped inside a path, and when the counts or points would run past the end of the
              // record.
              if (!isinpath && PolyPolyRecordFits(data, dataSize, recordType == EmfPlusRecordType.EmfPolyPolyline16 || recordType == EmfPlusRecordType.EmfPolyPolygon16))
              {
                int cpt = 0;
                // Each sub-polygon with at least two vertices becomes a closed curve combined by
                // XOR, so a ring lying inside another leaves a hole.
                vdPolyhatch hatch = new vdPolyhatch(doc);
                if (recordType == EmfPlusRecordType.EmfPolyPolyline16 || recordType == EmfPlusRecordType.EmfPolyPolygon16)
                {
                  EMRPOLYPOLYLINE16 recordPolypolyline16 = (EMRPOLYPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYPOLYLINE16));
                  int[] pa = recordPolypolyline16.aPolyCounts(data);
                  POINTS[] pt = recordPolypolyline16.apts(data);
                  for (int i = 0; i < recordPolypolyline16.nPolys; i++)
                  {
                    vdPolyline pln = new vdPolyline(doc);
                    // Points are consumed in order across polygons. The cpt < pt.Length test ends
                    // a polygon early if its count exceeds the points left.
                    for (int j = 0; j < pa[i] && cpt < pt.Length; j++)
                    {
                      pln.VertexList.Add(pt[cpt].x, pt[cpt].y, 0, 0);
                      cpt++;
                    }
                    if (pln.VertexList.Count > 1)
                    {
                      pln.Flag = VdConstPlineFlag.PlFlagCLOSE;
                      hatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { pln }) { Operation = ClippingOperation.OpXor });
                    }
                  }
                }
                else
                {
                  EMRPOLYPOLYLINE recordPolypolyline = (EMRPOLYPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYPOLYLINE));
                  int[] pa = recordPolypolyline.aPolyCounts(data);
                  POINT[] pt = recordPolypolyline.apts(data);
                  for (int i = 0; i < recordPolypolyline.nPolys; i++)
                  {
                    vdPolyline pln = new vdPolyline(doc);
                    for (int j = 0; j < pa[i] && cpt < pt.Length; j++)
                    {
                      pln.VertexList.Add(pt[cpt].X, pt[cpt].Y, 0, 0);
                      cpt++;
                    }
                    if (pln.VertexList.Count > 1)
                    {
                      pln.Flag = VdConstPlineFlag.PlFlagCLOSE;
                      hatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { pln }) { Operation = ClippingOperation.OpXor });
                    }
                  }
                }
                // Only polygon records get a fill; polylines keep just the pen.
                if ((recordType == EmfPlusRecordType.EmfPolyPolygon || recordType == EmfPlusRecordType.EmfPolyPolygon16))
                {
                  updateCurrentFill(hdc, hatch, false);
                }
                updateCurrentPen(hdc, hatch);
                AddFigure(hatch, recordType, IDCount);
              }
            }
            break;
          case EmfPlusRecordType.EmfSetBkColor:
            {
              // emr[0] is the first int after the type and size pair, the colour value.
              this.doc.Background = vdColor.FromRGB(emr[0]);
            } break;
          case EmfPlusRecordType.EmfSaveDC:
            {
              this.is_save = true;
              this.s_curPos = this.curPos;
            } break;
          case EmfPlusRecordType.EmfRestoreDC:
            {
              if (this.is_save)
              {
                // Restoring clears isinpath as well as bringing back the saved point. Without a
                // prior SaveDC, only the mark is cleared.
                this.isinpath = false;
                this.curPos = this.s_curPos;
              }
              is_save = false;
            } break;
          case EmfPlusRecordType.EmfAngleArc:
            {
              if (!isinpath)
              {
                // Center and radius are ints. The two angles are floats stored in the next ints,
                // so their bits are reinterpreted rather than converted.
                int x = emr[0];
                int y = emr[1];
                int r = emr[2];
                double sa = BitConverter.ToSingle(BitConverter.GetBytes(emr[3]), 0) * Math.PI / 180.0;
                double sw = BitConverter.ToSingle(BitConverter.GetBytes(emr[4]), 0) * Math.PI / 180.0;
                vdArc arc = new vdArc(doc);
                arc.Center = new gPoint(x, y, 0);
                arc.Radius = r;
                // The angles are negated and ordered so the start value is never above the end
                // value. Start 30° with sweep 60° gives start -90° and end -30°; sweep -60° gives
                // -30° and 30°.
                arc.StartAngle = sw < 0 ? -sa : -(sa + sw);
                arc.EndAngle = sw < 0 ? -(sa + sw) : -sa;
                updateCurrentPen(hdc, arc);
                AddFigure(arc, recordType, IDCount);
              }
            } break;
          case EmfPlusRecordType.EmfEllipse:
            {
              if (!isinpath)
              {
                int left = emr[0];
                int top = emr[1];
                int right = emr[2];
                int bottom = emr[3];
                vdEllipse ellipse = new vdEllipse(doc);
                // Uses integer division: bounds 0,0 to 100,40 give center (50,20), major length 50
                // and minor length 20.
                ellipse.Center = new gPoint((left + right) / 2, (top + bottom) / 2, 0);
                ellipse.MajorLength = Math.Max((right - left) / 2, (bottom - top) / 2);
                ellipse.MinorLength = Math.Min((right - left) / 2, (bottom - top) / 2);
                updateCurrentFill(hdc, ellipse, false);
                updateCurrentPen(hdc, ellipse);
                AddFigure(ellipse, recordType, IDCount);
              }
            } break;
          case EmfPlusRecordType.EmfRectangle:
          case EmfPlusRecordType.EmfRoundRect:
            {
              // RoundRect shares this branch, so only its bounding box is read and it becomes a
              // square-cornered outline of five vertices, ending where it starts.
              if (!isinpath)
              {
                int left = emr[0];
                int top = emr[1];
                int right = emr[2];
                int bottom = emr[3];
                vdPolyline pln = new vdPolyline(doc);
                pln.VertexList.Add(left, bottom, 0, 0);
                pln.VertexList.Add(right, bottom, 0, 0);
                pln.VertexList.Add(right, top, 0, 0);
                pln.VertexList.Add(left, top, 0, 0);
                pln.VertexList.Add(left, bottom, 0, 0);
                updateCurrentFill(hdc, pln, false);
                updateCurrentPen(hdc, pln);
                AddFigure(pln, recordType, IDCount);
              }
            } break;
          case EmfPlusRecordType.EmfRoundArc:
            {
              if (!isinpath)
              {
                // Angles are measured from the center to the start and end points. With a
                // clockwise arc direction they are used in order, otherwise they are swapped.
                int left = emr[0];
                int top = emr[1];
                int right = emr[2];
                int bottom = emr[3];
                int xstart = emr[4];
                int ystart = emr[5];
                int xend = emr[6];
                int yend = emr[7];
                vdEllipse ellipse = new vdEllipse(doc);
                ellipse.Center = new gPoint((left + right) / 2, (top + bottom) / 2, 0);
                ellipse.MajorLength = Math.Max((right - left) / 2, (bottom - top) / 2);
                ellipse.MinorLength = Math.Min((right - left) / 2, (bottom - top) / 2);
                gPoint cp = new gPoint(ellipse.Center);
                gPoint pts = new gPoint(xstart, ystart, 0);
                gPoint pte = new gPoint(xend, yend, 0);
                if (GDI.GetArcDirection(hdc) == GDI.ARCDIRECTION.AD_CLOCKWISE)
                {
                  ellipse.StartAngle = cp.GetAngle(pts);
                  ellipse.EndAngle = cp.GetAngle(pte);
                }
                else
                {
                  ellipse.StartAngle = cp.GetAngle(pte);
                  ellipse.EndAngle = cp.GetAngle(pts);
                }
                updateCurrentPen(hdc, ellipse);
                AddFigure(ellipse, recordType, IDCount);
              }
            } break;
          case EmfPlusRecordType.EmfMoveToEx:
            {
              // Stores the point as the start for LineTo and the "To" poly records.
              curPos = new gPoint(emr[0], emr[1], 0);
            } break;
          case EmfPlusRecordType.EmfLineTo:
            {
              if (!isinpath && curPos != null)
              {
                gPoint pt = new gPoint(emr[0], emr[1], 0);
                vdLine ln = new vdLine(doc, curPos, pt);
                // The line's end becomes the next start, chaining successive LineTo records.
                curPos = pt;
                updateCurrentPen(hdc, ln);
                AddFigure(ln, recordType, IDCount);
              }
            } break;
          case EmfPlusRecordType.EmfBeginPath:
            {
              isinpath = true;
              // Discards the previous path outline, so fill and clip records arriving before
              // EndPath have nothing to use.
              plHatch = null;
            } break;
          case EmfPlusRecordType.EmfEndPath:
            {
              if (isinpath)
              {
                isinpath = false;
                POINT curPoint = new POINT(0, 0);
                int curPointType = 0;
                POINT[] pts = null;
                byte[] pathtypes = null;
                int totalRecords = 0;
                // The first call, with null arrays, returns the point count; the arrays are then
                // sized and filled by the second call.
                totalRecords = GDI.GetPath(hdc, pts, pathtypes, totalRecords);

                if (totalRecords > 0)
                {
                  pts = new POINT[totalRecords];
                  pathtypes = new byte[totalRecords];
                  totalRecords = GDI.GetPath(hdc, pts, pathtypes, totalRecords);
                }

                if (totalRecords > 0)
                {
                  plHatch = new vdPolyhatch(doc);
                  int cpt;
                  vdPolyline pln = null;
                  // Walks the path points, starting a new polyline at each move. curPointType
                  // counts points since the last on-curve point, so a Bezier segment is emitted
                  // once its three points after the start have arrived.
                  for (cpt = 0; cpt < totalRecords; cpt++)
                  {
                    if (pathtypes[cpt] == (int)PathTypes.PT_MOVETO)
                    {
                      if (pln != null)
                      {
                        plHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { pln }));
                      }
                      pln = new vdPolyline(doc);
                      pln.VertexList.Add(pts[cpt].X, pts[cpt].Y, 0, 0);
                      curPoint = pts[cpt];
                      curPointType = 1;
                    }
                    else
                    {
                      if ((pathtypes[cpt] & (int)PathTypes.PT_LINETO) > 0)
                      {
                        if (pln != null)
                        {
                          pln.VertexList.Add(pts[cpt].X, pts[cpt].Y, 0, 0);
                        }
                        curPoint = pts[cpt];
                        curPointType = 1;
                      }
                      else if ((pathtypes[cpt] & (int)PathTypes.PT_BEZIERTO) > 0)
                      {
                        curPointType++;
                        // Three Bezier points after curPoint complete a segment. The points at
                        // cpt-2, cpt-1 and cpt give 16 samples, the end point is appended, and
                        // that end becomes the new start.
                        if (curPointType == 4)
                        {
                          if (pln != null)
                          {
                            pln.VertexList.AddRange(getBezierPoints(curPoint, pts[cpt - 2], pts[cpt - 1], pts[cpt]));
                            curPoint = pts[cpt];
                            curPointType = 1;
                            pln.VertexList.Add(curPoint.X, curPoint.Y, 0, 0);
                          }
                        }
                      }
                      else
                      {
                        // An unrecognised type resets the count, which drops any pending Bezier
                        // group.
                        curPointType = 0;
                      }
                      // A close flag closes and commits the current polyline. Points after it add
                      // nothing until the next move, because pln is then null.
                      if ((pathtypes[cpt] & (int)PathTypes.PT_CLOSEFIGURE) > 0)
                      {
                        if (pln != null)
                        {
                          curPoint.X = (int)((gPoint)pln.VertexList.Last()).x;
                          curPoint.Y = (int)((gPoint)pln.VertexList.Last()).y;
                          pln.Flag = VdConstPlineFlag.PlFlagCLOSE;
                          plHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { pln }));
                        }
                        pln = null;
                      }
                    }
                  }
                  // A last figure without a close flag is committed open.
                  if (pln != null)
                  {
                    plHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { pln }));
                  }
                  pln = null;
                }
              }
            } break;
          case EmfPlusRecordType.EmfFillPath:
          case EmfPlusRecordType.EmfStrokeAndFillPath:
          case EmfPlusRecordType.EmfStrokePath:
            {
              if (plHatch != null)
              {
                // The clone leaves plHatch intact for further fill, stroke or clip records on the
                // same path.
                vdPolyhatch ph = plHatch.Clone(doc) as vdPolyhatch;

                // FillPath and stroke-and-fill take the brush fill. Stroke gets the pen only.
                if (recordType == EmfPlusRecordType.EmfFillPath || recordType == EmfPlusRecordType.EmfStrokeAndFillPath)
                {
                  updateCurrentFill(hdc, ph, false);
                }
                updateCurrentPen(hdc, ph);
                AddFigure(ph, recordType, IDCount);

              }
            } break;

          case EmfPlusRecordType.EmfExtSelectClipRgn:
            {
              // A region clip replaces the path clip. Region clips aren't tracked, so later
              // bitmaps are placed unclipped.
              plHatch_clip = null;
            } break;
          case EmfPlusRecordType.EmfSelectClipPath:
            {
              // With no path outline, the clip is dropped.
              if (plHatch == null)
                this.plHatch_clip = null;
              else
              {
                EMRSELECTCLIPPATH record = (EMRSELECTCLIPPATH)Marshal.PtrToStructure(data, typeof(EMRSELECTCLIPPATH));
                switch (record.iMode)
                {
                  case CombineRgn.RGN_COPY:
                    {
                        // Copy mode replaces the clip with a clone of the path outline.
                        this.plHatch_clip = this.plHatch.Clone(doc) as vdPolyhatch;
                    } break;
                  default :
                    {
                      // Other modes append the path's curves to the current clip, each tagged with
                      // the clipping operation for the mode; XOR is the fallback.
                      ClippingOperation mode = ClippingOperation.OpXor;
                      switch (record.iMode)
                      {
                        case CombineRgn.RGN_AND:
                          mode = ClippingOperation.OpIntersection;
                          break;
                        case CombineRgn.RGN_COPY:
                          mode = ClippingOperation.OpUnion;
                          break;
                        case CombineRgn.RGN_DIFF:
                          mode = ClippingOperation.OpDifference;
                          break;
                        case CombineRgn.RGN_OR:
                          mode = ClippingOperation.OpUnion;
                          break;
                        case CombineRgn.RGN_XOR:
                          mode = ClippingOperation.OpXor;
                          break;
                      }
                      if (plHatch_clip == null)
                      {
                        plHatch_clip = new vdPolyhatch(doc);
                      }
                      foreach (vdCurves v in plHatch.PolyCurves)
                      {
                        vdCurves vv = v.Clone();
                        vv.Operation = mode;
                        plHatch_clip.PolyCurves.AddItem(vv);

                      }
                    } break;
                }

              }
            } break;
          case EmfPlusRecordType.EmfFillRgn:
            {
              // The fixed part must fit before it is read, and then all nCount rectangles must fit
              // after the region header.
              if (dataSize < Marshal.SizeOf(typeof(EMRFILLRGN)))
              {
                break;
              }
              EMRFILLRGN records = (EMRFILLRGN)Marshal.PtrToStructure(data, typeof(EMRFILLRGN));
              RGNDATA rgndata = records.RgnData;
              if (!RecordHolds(dataSize, Marshal.SizeOf(typeof(EMRFILLRGN)) - IntPtr.Size, rgndata.rdh.nCount, Marshal.SizeOf(typeof(RECTL))))
              {
                break;
              }
              vdPolyfaceHatched phatch = new vdPolyfaceHatched(doc);
              gPoints apoints = new gPoints();
              Int32Array aflags = new Int32Array();
              // Each rectangle becomes four vertices plus a face entry of their 1-based indexes
              // followed by -1; the second rectangle yields 5, 6, 7, 8, -1.
              for (int i = 0; i < rgndata.rdh.nCount; i++)
              {
                int wsize = Marshal.SizeOf(typeof(RECTL));
                RECTL rectl = (RECTL)Marshal.PtrToStructure(new IntPtr(data.ToInt64() + Marshal.SizeOf(typeof(EMRFILLRGN)) - IntPtr.Size + i * wsize), typeof(RECTL));
                int left = rectl.left;
                int top = rectl.top;
                int right = rectl.right;
                int bottom = rectl.bottom;
                int p0 = apoints.Count + 1;
                aflags.Add(p0);
                p0++;
                aflags.Add(p0);
                p0++;
                aflags.Add(p0);
                p0++;
                aflags.Add(p0);
                aflags.Add(-1);
                apoints.Add(left, bottom, 0);
                apoints.Add(right, bottom, 0);
                apoints.Add(right, top, 0);
                apoints.Add(left, top, 0);
              }
              phatch.VertexList = apoints;
              phatch.FaceList = aflags;
              updateCurrentPen(hdc, phatch);
              LOGBRUSH currentHatchStyle = CurBrush(hdc);

              // With a brush selected, the region gets a solid pattern, and its pen colour is set
              // from the brush, overriding the pen colour set just above.
              if (currentHatchStyle.lbStyle != (uint)BrushStyles.BS_NULL)
              {
                phatch.HatchPattern = doc.HatchPatterns.Solid;
                phatch.PenColor = new vdColor(vdColor.FromRGB(currentHatchStyle.lbColor));
              }

              AddFigure(phatch, recordType, IDCount);
            } break;
          case EmfPlusRecordType.EmfBitBlt:
          case EmfPlusRecordType.EmfStretchBlt:
          case EmfPlusRecordType.EmfSetDIBitsToDevice:
          case EmfPlusRecordType.EmfStretchDIBits:
            {
              int left = 0;
              int top = 0;
              int cxDest = 0;
              int cyDest = 0;
              int offBmiSrc = 0;
              int cbBmiSTC = 0;
              // The four record kinds differ in layout, so each branch checks its own size and
              // pulls out destination position and size, the bitmap-info offset and the bits size.
              // For SetDIBitsToDevice, the source size is used as the destination size.
              if (recordType == EmfPlusRecordType.EmfSetDIBitsToDevice)
              {
                if (dataSize < Marshal.SizeOf(typeof(EMRSETDIBITSTODEVICE)))
                {
                  break;
                }
                EMRSETDIBITSTODEVICE recordB = (EMRSETDIBITSTODEVICE)Marshal.PtrToStructure(data, typeof(EMRSETDIBITSTODEVICE));
                left = recordB.xDest;
                top = recordB.yDest;
                cxDest = recordB.cxSrc;
                cyDest = recordB.cySrc;
                offBmiSrc = recordB.offBmiSrc;
                cbBmiSTC = recordB.cbBitsSrc;
              }
              else if (recordType == EmfPlusRecordType.EmfStretchDIBits)
              {
                if (dataSize < Marshal.SizeOf(typeof(EMRSTRETCHDIBITS)))
                {
                  break;
                }
                EMRSTRETCHDIBITS recordB = (EMRSTRETCHDIBITS)Marshal.PtrToStructure(data, typeof(EMRSTRETCHDIBITS));
                left = recordB.xDest;
                top = recordB.yDest;
                cxDest = recordB.cxDest;
                cyDest = recordB.cyDest;
                offBmiSrc = recordB.offBmiSrc;
                cbBmiSTC = recordB.cbBitsSrc;
              }
              else if (recordType == EmfPlusRecordType.EmfBitBlt)
              {
                if (dataSize < Marshal.SizeOf(typeof(EMRBITBLT)))
                {
                  break;
                }
                EMRBITBLT recordB = (EMRBITBLT)Marshal.PtrToStructure(data, typeof(EMRBITBLT));
                left = recordB.xDest;
                top = recordB.yDest;
                cxDest = recordB.cxDest;
                cyDest = recordB.cyDest;
                offBmiSrc = recordB.offBmiSrc;
                cbBmiSTC = recordB.cbBitsSrc;
              }
              else if (recordType == EmfPlusRecordType.EmfStretchBlt)
              {
                if (dataSize < Marshal.SizeOf(typeof(EMRSTRETCHBLT)))
                {
                  break;
                }
                EMRSTRETCHBLT recordB = (EMRSTRETCHBLT)Marshal.PtrToStructure(data, typeof(EMRSTRETCHBLT));
                left = recordB.xDest;
                top = recordB.yDest;
                cxDest = recordB.cxDest;
                cyDest = recordB.cyDest;
                offBmiSrc = recordB.offBmiSrc;
                cbBmiSTC = recordB.cbBitsSrc;
              }
              else
              {
                break;
              }
              // The bitmap info must fit in the data; its offset counts from the record start,
              // hence the minus 8.
              if (!RecordHolds(dataSize, offBmiSrc - 8L, 1, Marshal.SizeOf(typeof(BITMAPINFO))))
              {
                break;
              }
              BITMAPINFO info = (BITMAPINFO)Marshal.PtrToStructure(new IntPtr(data.ToInt64() + offBmiSrc - 8), typeof(BITMAPINFO));
              // Expected size is the row stride times the height, plus 4 bytes per palette entry
              // used, plus fixed extras. Records smaller than this are skipped.
              int sizeh = GDI.IMAGE_STRIDE_WIDTH(info.bmiHeader.biWidth, info.bmiHeader.biBitCount) * info.bmiHeader.biHeight + info.bmiHeader.biClrUsed * 4 + 40 + 72;
              if (dataSize >= sizeh)
              {
                // Builds a bitmap file in memory: a 14-byte header (2+4+2+2+4) followed by
                // everything from the bitmap info to the end of the record. The pixel offset
                // assumes the bits end the record. With dataSize 1000, offBmiSrc 84 and 800 bits
                // bytes, 924 bytes are copied, the size field is 938 and the pixel offset is 138.
                MemoryStream ms = new MemoryStream();
                BinaryWriter bw = new BinaryWriter(ms);
                bw.Write((short)19778);
                bw.Write(14 + dataSize - (offBmiSrc - 8));
                bw.Write((short)0);
                bw.Write((short)0);
                bw.Write(14 + dataSize - cbBmiSTC - (offBmiSrc - 8));
                bw.Write(buffer, offBmiSrc - 8, dataSize - (offBmiSrc - 8));
                bw.Flush();
                bw.Seek(0, SeekOrigin.Begin);
                vdImageDef imgdef = new vdImageDef(doc, doc.Images.getUniqueTableName("emf_"));
                imgdef.InternalSetBytes(new ByteArray(ms.GetBuffer()));
                bw.Close();
                doc.Images.AddItem(imgdef);
   
                
                // With a clip outline active, the image fills a clone of that outline instead of
                // becoming an image entity.
                if (plHatch_clip !=null)
                {
                  vdPolyhatch pty = plHatch_clip.Clone(doc) as vdPolyhatch;
                  pty.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeIMGFill);
                  pty.HatchProperties.DrawBoundary = false;
                  pty.HatchProperties.HatchImage = imgdef;
                  AddFigure(pty, recordType, IDCount);

                }
                else
                {

                  vdImage vdimg = new vdImage(doc);
                  vdimg.ImageDefinition = imgdef;
                  vdimg.Display = VdConstImg.CompressRaster | VdConstImg.UpdateProcessByUs;
                  vdimg.Width = cxDest;
                  vdimg.Height = cyDest;
                  // The insertion point's y is top + cyDest, the bottom edge in the record's
                  // coordinates.
                  vdimg.InsertionPoint = new gPoint(left, top + cyDest, 0);
                  AddFigure(vdimg, recordType, IDCount);
                }
              }
            } break;

          case EmfPlusRecordType.EmfExtTextOutA:
          case EmfPlusRecordType.EmfExtTextOutW:
            {
              if (!isinpath)
              {
                if (dataSize < Marshal.SizeOf(typeof(EMREXTTEXTOUTA)))
                {
                  break;
                }
                EMREXTTEXTOUTA etext = (EMREXTTEXTOUTA)Marshal.PtrToStructure(data, typeof(EMREXTTEXTOUTA));
                // The characters must fit in the record: 1 byte each for the A variant, 2 for the
                // W variant.
                if (!RecordHolds(dataSize, etext.emrtext.offString - 8L, etext.emrtext.nChars, recordType == EmfPlusRecordType.EmfExtTextOutA ? 1 : 2))
                {
                  break;
                }
                vdText text = new vdText(doc);

                if (recordType == EmfPlusRecordType.EmfExtTextOutA)
                {
                  text.TextString = Marshal.PtrToStringAnsi(new IntPtr(data.ToInt64() + etext.emrtext.offString - 8), etext.emrtext.nChars);
                }
                else
                {
                  text.TextString = Marshal.PtrToStringUni(new IntPtr(data.ToInt64() + etext.emrtext.offString - 8), etext.emrtext.nChars);
                }

                // getcurrentFontStyle sets Rotation, so the half-turn below must be added after
                // it; calling it later would overwrite the added turn.
                getcurrentFontStyle(hdc, text);
                text.InsertionPoint = new gPoint(etext.emrtext.ptlReference.X, etext.emrtext.ptlReference.Y, 0);
                text.ExtrusionVector = new Vector(0, 0, -1);
                text.Rotation += Math.PI;
                updateCurrentPen(hdc, text);
                AddFigure(text, recordType, IDCount);
              }
            } break;

          case EmfPlusRecordType.EmfPolyBezier:
          case EmfPlusRecordType.EmfPolygon:
          case EmfPlusRecordType.EmfPolyline:
          case EmfPlusRecordType.EmfPolyBezierTo:
          case EmfPlusRecordType.EmfPolyLineTo:
          case EmfPlusRecordType.EmfPolyBezier16:
          case EmfPlusRecordType.EmfPolygon16:
          case EmfPlusRecordType.EmfPolyline16:
          case EmfPlusRecordType.EmfPolyBezierTo16:
          case EmfPlusRecordType.EmfPolylineTo16:
            {
              if (!isinpath)
              {
                // "To" records need a current point, and every record must pass the size check; a
                // record that fails either test adds nothing.
                if ((recordType == EmfPlusRecordType.EmfPolyBezierTo16 ||
                         recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                         recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                         recordType == EmfPlusRecordType.EmfPolyBezierTo ||
                         recordType == EmfPlusRecordType.EmfPolyLineTo) && curPos == null ||
                         !PolyRecordFits(data, dataSize, recordType == EmfPlusRecordType.EmfPolyBezier16 ||
                           recordType == EmfPlusRecordType.EmfPolygon16 ||
                           recordType == EmfPlusRecordType.EmfPolyline16 ||
                           recordType == EmfPlusRecordType.EmfPolyBezierTo16 ||
                           recordType == EmfPlusRecordType.EmfPolylineTo16))
                {

                }
                else
                {
                  vdPolyline pln = new vdPolyline(doc);


                  if (recordType == EmfPlusRecordType.EmfPolyBezier16)
                  {
                    EMRPOLYLINE16 ptrecord = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                    POINTS[] pts = ptrecord.apts(data);
                    POINTS curpoint = pts[0];

                    // The first point is the start, and each group of three after it forms one
                    // segment. With 7 points, i takes 1 and 4, giving two segments. Points that
                    // don't fill a whole group are ignored, and the last end point is added after
                    // the loop.
                    for (int i = 1; i < ptrecord.cpts - 2; i += 3)
                    {
                      pln.VertexList.AddRange(getBezierPoints(curpoint, pts[i], pts[i + 1], pts[i + 2]));
                      curpoint = pts[i + 2];
                    }
                    pln.VertexList.Add(curpoint.x, curpoint.y, 0, 0);
                  }
                  else if (recordType == EmfPlusRecordType.EmfPolyBezier)
                  {
                    EMRPOLYLINE ptrecord = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                    POINT[] pts = ptrecord.aptl(data);
                    POINT curpoint = pts[0];

                    for (int i = 1; i < ptrecord.cptl - 2; i += 3)
                    {
                      pln.VertexList.AddRange(getBezierPoints(curpoint, pts[i], pts[i + 1], pts[i + 2]));
                      curpoint = pts[i + 2];
                    }
                    pln.VertexList.Add(curpoint.X, curpoint.Y, 0, 0);
                  }
                  else if (recordType == EmfPlusRecordType.EmfPolyBezierTo16)
                  {
                    EMRPOLYLINE16 ptrecord = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                    POINTS[] pts = ptrecord.apts(data);
                    POINTS curpoint = new POINTS();
                    curpoint.x = (short)this.curPos.x;
                    curpoint.y = (short)this.curPos.y;
                    // "To" Bezier records start from the current point, so every record point
                    // belongs to a group of three; 6 points give segments at i 0 and 3.
                    for (int i = 0; i < ptrecord.cpts - 2; i += 3)
                    {
                      pln.VertexList.AddRange(getBezierPoints(curpoint, pts[i], pts[i + 1], pts[i + 2]));
                      curpoint = pts[i + 2];
                    }
                    pln.VertexList.Add(curpoint.x, curpoint.y, 0, 0);
                  }
                  else if (recordType == EmfPlusRecordType.EmfPolyBezierTo)
                  {
                    EMRPOLYLINE ptrecord = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                    POINT[] pts = ptrecord.aptl(data);
                    POINT curpoint = new POINT((int)this.curPos.x, (int)this.curPos.y);
                    for (int i = 0; i < ptrecord.cptl - 2; i += 3)
                    {
                      pln.VertexList.AddRange(getBezierPoints(curpoint, pts[i], pts[i + 1], pts[i + 2]));
                      curpoint = pts[i + 2];
                    }
                    pln.VertexList.Add(curpoint.X, curpoint.Y, 0, 0);
                  }
                  else
                  {

                    if (recordType == EmfPlusRecordType.EmfPolylineTo16 || recordType == EmfPlusRecordType.EmfPolyLineTo)
                    {
                      // PolylineTo prepends the current point, so the new line joins the previous
                      // drawing.
                      pln.VertexList.Add(this.curPos);
                    }
                    if (recordType == EmfPlusRecordType.EmfPolygon16 ||
                       recordType == EmfPlusRecordType.EmfPolyline16 ||
                       recordType == EmfPlusRecordType.EmfPolylineTo16)
                    {
                      EMRPOLYLINE16 ptrecord = (EMRPOLYLINE16)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE16));
                      POINTS[] pts = ptrecord.apts(data);
                      for (int i = 0; i < ptrecord.cpts; i++)
                      {
                        pln.VertexList.Add(pts[i].x, pts[i].y, 0, 0);
                      }
                    }
                    else
                    {
                      EMRPOLYLINE ptrecord = (EMRPOLYLINE)Marshal.PtrToStructure(data, typeof(EMRPOLYLINE));
                      POINT[] pts = ptrecord.aptl(data);
                      for (int i = 0; i < ptrecord.cptl; i++)
                      {
                        pln.VertexList.Add(pts[i].X, pts[i].Y, 0, 0);
                      }
                    }
                  }

                  if (pln.VertexList.Count > 0)
                  {
                    // A polyline whose last vertex meets its first is flagged closed; polygons are
                    // flagged closed and filled regardless.
                    if (pln.VertexList.IsClosed())
                    {
                      pln.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    }
                    if (recordType == EmfPlusRecordType.EmfPolygon16 || recordType == EmfPlusRecordType.EmfPolygon)
                    {
                      updateCurrentFill(hdc, pln, false);
                      pln.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    }
                    updateCurrentPen(hdc, pln);
                    AddFigure(pln, recordType, IDCount);

                    if (recordType == EmfPlusRecordType.EmfPolyBezierTo16 ||
                       recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                       recordType == EmfPlusRecordType.EmfPolylineTo16 ||
                       recordType == EmfPlusRecordType.EmfPolyBezierTo ||
                       recordType == EmfPlusRecordType.EmfPolyLineTo)
                    {
                      // "To" records leave the current point at the last vertex drawn.
                      this.curPos = pln.VertexList.Last().AsgPoint();
                    }

                  }
                }
              }
            } break;

          case EmfPlusRecordType.EmfSmallTextOut:
            {
              if (!isinpath)
              {
                if (dataSize < Marshal.SizeOf(typeof(EMRSMALLTEXTOUTA)))
                {
                  break;
                }
                EMRSMALLTEXTOUTA stext = (EMRSMALLTEXTOUTA)Marshal.PtrToStructure(data, typeof(EMRSMALLTEXTOUTA));
                // The text starts at cString, shifted by one RECTL unless the no-clip flag is set.
                long textOffset = Marshal.OffsetOf(typeof(EMRSMALLTEXTOUTA), "cString").ToInt64() + ((stext.fOptions & TextOptions.SMALLTEXT_TYPE_WITHOUT_CLIP) == TextOptions.SMALLTEXT_TYPE_WITHOUT_CLIP ? 0 : Marshal.SizeOf(typeof(RECTL)));
                if (!RecordHolds(dataSize, textOffset, stext.nChars, (stext.fOptions & TextOptions.SMALLTEXT_TYPE_ANSI) == TextOptions.SMALLTEXT_TYPE_ANSI ? 1 : 2))
                {
                  break;
                }
                vdText text = new vdText(doc);
                if ((stext.fOptions & TextOptions.SMALLTEXT_TYPE_ANSI) == TextOptions.SMALLTEXT_TYPE_ANSI)
                {
                  text.TextString = Marshal.PtrToStringAnsi(new IntPtr(data.ToInt64() + textOffset), stext.nChars);
                }
                else
                {
                  text.TextString = Marshal.PtrToStringUni(new IntPtr(data.ToInt64() + textOffset), stext.nChars);
                }

                // As with ExtTextOut, the font style is read before the half-turn is added.
                getcurrentFontStyle(hdc, text);
                text.InsertionPoint = new gPoint(stext.ptlReference.X, stext.ptlReference.Y, 0);
                text.ExtrusionVector = new Vector(0, 0, -1);
                text.Rotation += Math.PI;
                updateCurrentPen(hdc, text);
                AddFigure(text, recordType, IDCount);
              }
            } break;

          // These record kinds end the same way as any unlisted kind: only the progress update and
          // playback above apply to them.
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
        return true;
      }
    }


  }
}

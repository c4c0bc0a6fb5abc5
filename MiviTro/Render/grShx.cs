/*
 * Loads shape-font files of three kinds (normal, unicode and big font) into tables of shape
 * number, name and command bytes, and then runs those command bytes as pen instructions to draw
 * text, measure it, or turn a glyph into polylines. The Is*Font checks read the header text, the
 * Process* parsers build a TTFOutLines, and the ShxFileName and BigFileName setters or
 * GetDefaultRes store the result in mShxTTf or mBigTTf. For text, StringToCharArray first merges
 * byte pairs into big-font codes when a big font is loaded. DrawShape is then called once per
 * character with one DrawShapeParams that carries the pen stack, scale, pen state, running advance
 * and bounding boxes from character to character. DrawShape keeps its arc and vector math in
 * shared instance fields, and it uses mActiveShapes to stop nested subshape calls from looping.
 * When a shape's bytes fail to run, it drops the table that shape came from and clears the
 * matching file name on the owning style.
 */
using System;
using System.IO;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Drawing2D;//graphicspath,fillmode,pathgradient
using System.Drawing;//region,pen,point,pointf,brush,image
using MiviTro.Geometry;
using MiviTro.Generics;

namespace MiviTro.Render
{
    /// <summary>
    /// Holds at most one main table and one big-font table, together with their file names; drawing
    /// keeps intermediate values in instance fields, so concurrent calls on one instance would
    /// share them.
    /// </summary>
    [System.Security.SuppressUnmanagedCodeSecurity()]
    sealed class grShx : BaseObject
    {
        /// <summary>
        /// Set only after the header check accepts a file or the built-in resource loads; it stays
        /// set even when parsing then fails and leaves the table null.
        /// </summary>
        private string mShxFileName = "";
        private string mBigFileName = "";

        public grShx()
            : base()
        {
        }

        /// <summary>
        /// Name recorded as mShxFileName when GetDefaultRes builds the font from the embedded
        /// resource rather than from a file.
        /// </summary>
        internal const string DefaultResFileName = "default.shx";
        /// <summary>
        /// Copies the names and the table references, so both instances afterwards point at the
        /// same TTFOutLines objects; mOwnerStyle is not copied.
        /// </summary>
        internal void MatchProperties(grShx from)
        {
            this.mShxFileName = from.mShxFileName;
            this.mBigFileName = from.mBigFileName;
            mShxTTf = from.mShxTTf;
            mBigTTf = from.mBigTTf;
        }


        /// <summary>
        /// search a shape number of a description
        /// </summary>
        /// <param name="description"></param>
        /// <param name="shapeNumber"></param>
        /// <returns></returns>
        public bool FindShxShapeNumber(string description, out ushort shapeNumber)
        {
            // Set before any return so that a failed search always leaves 0 in the out value.
            shapeNumber = 0;

            // Only the main table is searched; names in a loaded big font are never found here.
            if (mShxTTf == null)
                return false;

            // Linear, case-insensitive scan; when several entries carry the same name, the first
            // one wins.
            for (int i = 0; i < mShxTTf.charInf.Length; i++)
                if (string.Compare(mShxTTf.charInf[i].lpszShapeName, description, true) == 0)
                {
                    shapeNumber = mShxTTf.charInf[i].iShapeNumber;
                    return true;
                }
            return false;
        }

        /// <summary>
        /// search a shape description of a shape number
        /// </summary>
        /// <param name="shapeNumber"></param>
        /// <param name="description"></param>
        /// <returns></returns>
        public bool FindShxShapeName(ushort shapeNumber, out string description)
        {
            // Set before any return so that a failed search leaves an empty string rather than
            // null.
            description = "";

            if (mShxTTf == null)
                return false;

            // Returns the name of the first entry with that number; that name can be null for
            // big-font entries whose name was empty.
            for (int i = 0; i < mShxTTf.charInf.Length; i++)
                if (mShxTTf.charInf[i].iShapeNumber == shapeNumber)
                {
                    description = mShxTTf.charInf[i].lpszShapeName;
                    return true;
                }
            return false;
        }

        /// <summary>
        /// Returns the position in charInf of the first entry with the number, or -1 when the table
        /// is null or holds no such entry; the boolean parameter does not change the result.
        /// </summary>
        private int FindShape(ushort shapeNumber, TTFOutLines outlines, bool tryANSIconvert)
        {
            if (outlines != null)
            {
                for (int i = 0; i < outlines.charInf.Length; i++)
                {
                    if (outlines.charInf[i].iShapeNumber == shapeNumber)
                        return i;
                }
            }
            return -1;
        }

        private int FindShape(ushort shapeNumber, TTFOutLines outlines)
        {
            return FindShape(shapeNumber, outlines, false);
        }

        /// <summary>
        /// One parsed glyph: its number, the name read in front of its data, and the command bytes
        /// that DrawShape interprets.
        /// </summary>
        private struct SHAPESTRUCT
        {
            /// <summary>
            /// Also serves as the character code that DrawShape looks up, so a char value maps
            /// straight to a shape number.
            /// </summary>
            public ushort iShapeNumber;
            public string lpszShapeName;
            /// <summary>
            /// Holds the name's bytes only for the header entry of a normal font; for every other
            /// entry the name and its terminator have been removed.
            /// </summary>
            public byte[] lpszSpecBytes;
        }

        /// <summary>
        /// One inclusive span of lead bytes from a big font, read as two little-endian 16-bit
        /// values; IsCharExistsBigShx tests bytes against these spans.
        /// </summary>
        private struct Ranges
        {
            public short iBegin;
            public short iEnd;

            public void read(BinaryReader reader)
            {
                iBegin = reader.ReadInt16();
                iEnd = reader.ReadInt16();
            }
        }

        /// <summary>
        /// Parsed font table; above and below keep their defaults of 1 and 0 unless the header
        /// shape supplies them, lpRanges is filled only by the big-font parser, and the header
        /// shape is left out of charInf except in the normal layout whose second header word is
        /// non-zero.
        /// </summary>
        private class TTFOutLines
        {
            public ShxFontType type;
            public double above = 1.0;
            public double below = 0.0;
            public Ranges[] lpRanges;
            public SHAPESTRUCT[] charInf;
        }

        #region resource

        /// <summary>
        /// Tries the normal layout and then the unicode layout on the embedded resource; it returns
        /// null when neither the header check nor the parse succeeds, and closing the reader also
        /// closes the resource stream.
        /// </summary>
        internal static grShx GetDefaultRes()
        {
            grShx grshx = new grShx();
            System.IO.BinaryReader reader = new System.IO.BinaryReader(MiviTro.Render.Resources.ResourcesEx.Txt);
            // Each Is*Font call seeks back to offset 0 itself, so the second check still sees the
            // header after the first one has read it.
            if (IsNormalFont(reader))
                grshx.mShxTTf = ProcessNormal(reader);
            else if (IsUnicodeFont(reader))
                grshx.mShxTTf = ProcessUnicode(reader);
            if (grshx.mShxTTf != null)
                grshx.mShxFileName = DefaultResFileName;
            // The reader is closed before the result is known, so the parsed table must already be
            // complete at this point; it is, because the parsers copy everything into arrays.
            reader.Close();
            if (grshx.mShxTTf != null)
                return grshx;
            return null;
        }
        #endregion

        #region checkFontTypes
        /// <summary>
        /// File.OpenRead throws when the file is missing or locked, and that exception reaches the
        /// caller, including the ShxFileName setter.
        /// </summary>
        public static bool IsNormalFont(string filename)
        {
            Stream file = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(file);
            bool value = IsNormalFont(reader);
            reader.Close();
            file.Close();
            return value;
        }

        public static bool IsNormalFont(System.IO.BinaryReader reader)
        {

            // Rewinding lets one reader be tested by several Is*Font calls in a row, whatever was
            // read from it before.
            reader.BaseStream.Seek(0, SeekOrigin.Begin);
            // At most 28 bytes of header text are read, or fewer when a zero byte comes first.
            string s = ReadNullString(reader, 28);

            // StartsWith ignores whatever follows the signature within the 28 bytes, and either
            // version string is accepted.
            if (s.StartsWith("AutoCAD-86 shapes 1.1") || s.StartsWith("AutoCAD-86 shapes 1.0"))
                return true;
            return false;
        }

        public static bool IsBigFont(string filename)
        {
            Stream file = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(file);
            bool value = IsBigFont(reader);
            reader.Close();
            file.Close();
            return value;
        }
        public static bool IsBigFont(System.IO.BinaryReader reader)
        {

            reader.BaseStream.Seek(0, SeekOrigin.Begin);
            // Same 28-byte header read as the normal check; only the signature text differs.
            string s = ReadNullString(reader, 28); ;

            // Only this signature marks a big font; a big-font file therefore fails IsNormalFont
            // and IsUnicodeFont, and the setters route it to BigFileName alone.
            if (s.StartsWith("AutoCAD-86 bigfont 1.0"))
                return true;
            return false;
        }

        public static bool IsUnicodeFont(string filename)
        {
            Stream file = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(file);
            bool value = IsUnicodeFont(reader);
            reader.Close();
            file.Close();
            return value;
        }
        public static bool IsUnicodeFont(System.IO.BinaryReader reader)
        {

            reader.BaseStream.Seek(0, SeekOrigin.Begin);
            string s = ReadNullString(reader, 28);

            // A unicode font is recognised by this signature alone; ProcessUnicode then reads its
            // fixed offsets without checking the header again.
            if (s.StartsWith("AutoCAD-86 unifont 1.0"))
                return true;
            return false;
        }

        /// <summary>
        /// Scans forward to the first zero byte, counting the non-zero bytes, then rewinds and
        /// reads that count plus one, so the stream ends just past the terminator. For example,
        /// bytes 41 42 00 give val 2; three bytes are read and "AB" is returned.
        /// </summary>
        static string ReadNullString(System.IO.BinaryReader reader, int totallen = 0)
        {
            string str = "";
            int val = 0;
            System.Text.Encoding enc = new System.Text.ASCIIEncoding();
            long initpos = reader.BaseStream.Position;
            try
            {

                // With a limit, scanning stops after totallen non-zero bytes; the following byte
                // is then read as well and is kept in the string if it is not zero.
                while (reader.ReadByte() != 0)
                {
                    val++;
                    if (totallen > 0 && val >= totallen)
                        break;
                }
            }
            catch
            {
                // When the stream ends before a zero byte is found, an empty string is returned
                // and the stream stays where the failed read left it, not at its starting point.
                return str;
            }

            reader.BaseStream.Seek(initpos, SeekOrigin.Begin);
            byte[] bytes = reader.ReadBytes(val + 1);
            str = enc.GetString(bytes, 0, bytes.Length);
            // Cuts the string at the terminator that was read along with it, so the returned text
            // never contains the zero character.
            int inx = str.IndexOf('\0');
            if (inx >= 0)
                str = str.Substring(0, inx);
            return str;
        }
        #endregion
        #region proccessBig


        /// <summary>
        /// Any parse error gives null instead of an exception, but a failure to open the file still
        /// throws, because File.OpenRead runs before the try.
        /// </summary>
        private static TTFOutLines ProcessBig(string filename)
        {
            System.IO.FileStream fs = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(fs);
            TTFOutLines outlines = null;
            try
            {
                outlines = ProcessBig(reader);
            }
            catch
            {
                outlines = null;
            }
            reader.Close();
            fs.Close();
            return outlines;
        }

        /// <summary>
        /// Reads a 16-bit range count at offset 29, that many begin/end pairs, and then an index of
        /// 8-byte entries (shape number, data length, absolute data offset). It makes two passes
        /// over the index: the first counts entries to size charInf, and the second reads each
        /// entry's name and command bytes.
        /// </summary>
        private static TTFOutLines ProcessBig(BinaryReader reader)
        {
            ushort nranges = 0;
            TTFOutLines outlines = new TTFOutLines();
            outlines.type = ShxFontType.BigFont;

            System.Text.Encoding enc = new System.Text.ASCIIEncoding();

            int count = 0;
            SHAPESTRUCT lpNullShape = new SHAPESTRUCT();

            UInt32 nchars = 0;
            long position;
            UInt32 nshape = 0;
            // Starts at the largest offset so the limit test cannot stop the loop before the first
            // entry sets the real limit.
            long limit = UInt32.MaxValue;
            UInt16 shapeNumber = 0;
            UInt16 specLen;
            reader.BaseStream.Seek(29, SeekOrigin.Begin);
            nranges = reader.ReadUInt16();
            outlines.lpRanges = new Ranges[nranges];
            for (int i = 0; i < nranges; i++)
                outlines.lpRanges[i].read(reader);
            position = reader.BaseStream.Position;
            long indexStart = position;

            nshape = 0;
            nchars = 0;
            while (true)
            {
                shapeNumber = reader.ReadUInt16();
                specLen = reader.ReadUInt16();
                UInt32 offset = reader.ReadUInt32();

                // The first entry's data offset marks where the index ends. For example, with the
                // index starting at 50 and a first offset of 74, entries ending at 58, 66 and 74
                // are read and the one ending at 82 stops the loop.
                if (nshape == 0)
                    limit = offset;
                position = reader.BaseStream.Position;
                if (position > limit) break;
                // After the first entry, entries numbered 0 are skipped without counting, while a
                // first entry numbered 0 counts toward nshape but not toward nchars.
                if (nshape > 0)
                {
                    if (shapeNumber == 0) continue;
                }
                if (shapeNumber > 0)
                    nchars++;
                nshape++;
            }


            // Sized from the first pass, so the second pass must apply exactly the same skip rules
            // or the writes at nchars would not match the array.
            outlines.charInf = new SHAPESTRUCT[nchars];
            reader.BaseStream.Seek(indexStart, SeekOrigin.Begin);

            nshape = 0;
            nchars = 0;
            while (true)
            {
                shapeNumber = reader.ReadUInt16();
                specLen = reader.ReadUInt16();
                UInt32 offset = reader.ReadUInt32();

                if (nshape == 0)
                    limit = offset;
                // The position just after the index entry is saved so that the data read through
                // the absolute offset can be followed by a return to the next index entry.
                position = reader.BaseStream.Position;
                if (position > limit) break;
                if (nshape > 0)
                {
                    if (shapeNumber == 0) continue;
                }

                reader.BaseStream.Seek(offset, SeekOrigin.Begin);
                if (shapeNumber > 0)
                {
                    outlines.charInf[nchars].iShapeNumber = shapeNumber;
                    // Measures the name up to its zero byte and steps back, so the name is read
                    // together with its terminator; the decoded name therefore keeps a trailing
                    // zero character.
                    count = 0;
                    while (reader.ReadByte() != 0) count++;
                    reader.BaseStream.Seek(-(count + 1), SeekOrigin.Current);
                    if (count > 0)
                    {
                        byte[] bytesName = reader.ReadBytes(count + 1);
                        outlines.charInf[nchars].lpszShapeName = enc.GetString(bytesName, 0, bytesName.Length);
                        // The entry's length counts the name, so the name and its terminator are
                        // subtracted; for example, length 10 with name "AB" leaves 7 command
                        // bytes. With an empty name nothing is subtracted, and the lone zero byte
                        // becomes the first command byte, which DrawShape reads only as an end
                        // marker.
                        specLen -= (UInt16)(count + 1);
                    }
                    outlines.charInf[nchars].lpszSpecBytes = reader.ReadBytes(specLen);
                    nchars++;

                }
                else
                {

                    // The entry numbered 0 is the font's header shape and is not stored in
                    // charInf; its first command byte is what DrawShape later compares with the
                    // main font's Ascent to scale big-font glyphs.
                    lpNullShape.iShapeNumber = shapeNumber;
                    count = 0;
                    while (reader.ReadByte() != 0) count++;
                    reader.BaseStream.Seek(-(count + 1), SeekOrigin.Current);
                    if (count > 0)
                    {
                        byte[] bytesName = reader.ReadBytes(count + 1);
                        lpNullShape.lpszShapeName = enc.GetString(bytesName, 0, bytesName.Length);
                        specLen -= (UInt16)(count + 1);
                    }
                    lpNullShape.lpszSpecBytes = reader.ReadBytes(specLen);
                    // An empty header data block makes this index throw, and the file-level
                    // wrapper then turns that into a null table.
                    outlines.above = lpNullShape.lpszSpecBytes[0];
                    int x1 = lpNullShape.lpszSpecBytes[1];
                    int y1 = lpNullShape.lpszSpecBytes[2];
                    int x2 = lpNullShape.lpszSpecBytes[3];
                }
                reader.BaseStream.Seek(position, SeekOrigin.Begin);
                nshape++;
            }

            return outlines;
        }
        #endregion

        #region processUnicode

        /// <summary>
        /// Copies a file to dest with the bytes from offset 31 up to the first zero byte replaced
        /// by '.'; if no zero byte follows, the scan runs past the end of the array and throws.
        /// </summary>
        private static void SaveUnicode(string filename, string dest)
        {

            System.IO.FileStream fs = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(fs);

            System.IO.FileStream fs1 = System.IO.File.Create(dest);

            // The whole file is read into memory before dest is written, so the output is always
            // an edited copy and the source file is never changed.
            byte[] bytes = reader.ReadBytes((int)fs.Length);
            reader.Close();
            fs.Close();

            // Offset 31 is where the text to be overwritten is taken to begin; the bytes in front
            // of it are written unchanged.
            int index = 31;
            while (bytes[index] != 0)
            {
                index++;
            }
            for (int i = 31; i < index; i++)
                bytes[i] = (byte)'.';

            System.IO.BinaryWriter writer = new BinaryWriter(fs1);
            writer.Write(bytes);
            writer.Close();
            fs1.Close();
        }
        private static TTFOutLines ProcessUnicode(string filename)
        {
            System.IO.Stream fs = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(fs);
            TTFOutLines outlines = ProcessUnicode(reader);
            reader.Close();
            fs.Close();
            return outlines;
        }

        /// <summary>
        /// Reads a 32-bit entry count at offset 25, a header entry (length, name and 6 data bytes
        /// whose first two give above and below), and then entries of number, length, name and
        /// command bytes. The count includes the header, so charInf gets one slot fewer; a count of
        /// 0 wraps the unsigned size, the allocation throws, and the catch returns null.
        /// </summary>
        private static TTFOutLines ProcessUnicode(System.IO.BinaryReader reader)
        {
            try
            {
                TTFOutLines outlines = new TTFOutLines();
                outlines.type = ShxFontType.Unicode;

                SHAPESTRUCT lpNullShape = new SHAPESTRUCT();

                reader.BaseStream.Seek(25, SeekOrigin.Begin);
                UInt32 numberChars = reader.ReadUInt32();

                outlines.charInf = new SHAPESTRUCT[numberChars - 1];
                // The header's declared length is not used for its own data; exactly 6 bytes are
                // read after its name.
                UInt16 specLen = reader.ReadUInt16();
                UInt32 i = 0;
                // The header's name is read only to move past it.
                string s = ReadNullString(reader);

                lpNullShape.lpszSpecBytes = reader.ReadBytes(6);
                outlines.above = lpNullShape.lpszSpecBytes[0];
                outlines.below = lpNullShape.lpszSpecBytes[1];


                for (i = 1; i < numberChars; i++)
                {
                    UInt16 shapeNumber = reader.ReadUInt16();
                    outlines.charInf[i - 1].iShapeNumber = shapeNumber;
                    specLen = reader.ReadUInt16();
                    // Names are read as ASCII, so Length equals the byte count and the subtraction
                    // below removes exactly the name and its terminator.
                    outlines.charInf[i - 1].lpszShapeName = ReadNullString(reader);
                    specLen -= (UInt16)(outlines.charInf[i - 1].lpszShapeName.Length + 1);
                    outlines.charInf[i - 1].lpszSpecBytes = reader.ReadBytes(specLen);
                    // A short read means the file ended early; the loop stops with i below
                    // numberChars. For example, a count of 100 that is cut off at entry 40 breaks
                    // with i = 40, and null is returned below.
                    if (outlines.charInf[i - 1].lpszSpecBytes.Length < specLen)
                        break;
                }

                if (numberChars != i)//should be Null char i. e. do not return null array
                    return null;
                return outlines;
            }
            catch
            {
                return null;
            }
        }
        #endregion

        #region proccessNormal

        private static TTFOutLines ProcessNormal(string filename)
        {
            System.IO.Stream fs = System.IO.File.OpenRead(filename);
            System.IO.BinaryReader reader = new BinaryReader(fs);
            TTFOutLines outlines = ProcessNormal(reader);
            reader.Close();
            fs.Close();
            return outlines;
        }

        /// <summary>
        /// Reads a 16-bit glyph count after the 28 header bytes, then a second word that decides
        /// the layout. When that word is 0, the first index entry is the header shape, which has
        /// only a length; otherwise that word is the number of a real first glyph. All the index
        /// lengths come before all the data, so they are gathered into arrTotal first and the data
        /// is read in order afterwards.
        /// </summary>
        private static TTFOutLines ProcessNormal(System.IO.BinaryReader reader)
        {
            try
            {
                TTFOutLines outlines = new TTFOutLines();
                outlines.type = ShxFontType.Normal;

                SHAPESTRUCT lpNullShape = new SHAPESTRUCT();

                reader.BaseStream.Seek(0, SeekOrigin.Begin);

                reader.ReadBytes(28);
                UInt16 ntotalGlyphs = reader.ReadUInt16();
                UInt16 unknown = reader.ReadUInt16();
                bool withUnknown = unknown != 0;
                // The lengths are kept because every data block is read only after the whole index
                // has been read.
                UInt16[] arrSpecLen = new UInt16[ntotalGlyphs];
                if (!withUnknown)
                {
                    // The header entry is not stored, so there is one slot fewer; a count of 0
                    // asks for a negative size, which throws and makes the catch return null.
                    outlines.charInf = new SHAPESTRUCT[ntotalGlyphs - 1];

                    for (int i = 0; i < ntotalGlyphs; i++)
                    {
                        // The header entry has no number field in this layout, only its length.
                        if (i != 0)
                            outlines.charInf[i - 1].iShapeNumber = reader.ReadUInt16();
                        arrSpecLen[i] = reader.ReadUInt16();
                    }
                    for (int i = 0; i < ntotalGlyphs; i++)
                    {
                        if (i == 0)
                        {
                            // The header's data still contains its name, so above and below are
                            // taken counting back from the end; for example, a header length of 10
                            // reads above from byte 6 and below from byte 7.
                            lpNullShape.lpszSpecBytes = reader.ReadBytes(arrSpecLen[i]);
                            if (arrSpecLen[i] >= 4)
                            {
                                outlines.above = lpNullShape.lpszSpecBytes[arrSpecLen[i] - 4];
                                outlines.below = lpNullShape.lpszSpecBytes[arrSpecLen[i] - 3];
                            }
                        }
                        else
                        {
                            // Each glyph's block begins with its zero-terminated name; the name
                            // plus terminator is subtracted from the block length to leave the
                            // command bytes.
                            outlines.charInf[i - 1].lpszShapeName = ReadNullString(reader);
                            UInt16 specLen = (UInt16)(arrSpecLen[i]);
                            specLen -= (UInt16)(outlines.charInf[i - 1].lpszShapeName.Length + 1);
                            outlines.charInf[i - 1].lpszSpecBytes = reader.ReadBytes(specLen);
                        }
                    }
                }
                else// unknown != 0
                {
                    // Every entry is a real glyph here, and above and below keep their defaults of
                    // 1 and 0.
                    outlines.charInf = new SHAPESTRUCT[ntotalGlyphs];

                    for (int i = 0; i < ntotalGlyphs; i++)
                    {
                        if (i != 0)
                            outlines.charInf[i].iShapeNumber = reader.ReadUInt16();
                        else
                            outlines.charInf[i].iShapeNumber = unknown;
                        arrSpecLen[i] = reader.ReadUInt16();
                    }
                    for (int i = 0; i < ntotalGlyphs; i++)
                    {
                        outlines.charInf[i].lpszShapeName = ReadNullString(reader);
                        UInt16 specLen = (UInt16)(arrSpecLen[i]);
                        specLen -= (UInt16)(outlines.charInf[i].lpszShapeName.Length + 1);
                        outlines.charInf[i].lpszSpecBytes = reader.ReadBytes(specLen);
                    }
                }

                return outlines;
            }
            catch
            {
                return null;
            }
        }
        #endregion

        #region unicode and bigshx compatibility
        /// <summary>
        /// Used only for characters at or above 255 when an owner style is set. The character is
        /// encoded with the style's encoding; if that yields one byte other than '?', the byte is
        /// looked up as a shape number in the main table, and otherwise the default encoding is
        /// tried. The result is a position in mShxTTf or -1.
        /// </summary>
        int FindShape_Convert255(char iShapeNumber)
        {
            int index = -1;

            if (mOwnerStyle == null || iShapeNumber < 255)
                return index;

            {
                byte[] bytes = mOwnerStyle.CharacterEnconding.GetBytes(new char[] { iShapeNumber });
                // Encoders give '?' for characters they cannot map, so a '?' byte is treated as no
                // mapping rather than as the question-mark shape.
                if (bytes != null && bytes.Length == 1 && bytes[0] != '?')
                    index = FindShape((ushort)bytes[0], mShxTTf);
                if (index == -1)
                {
                    // The fallback encoding is accepted even when it also gives '?', so a
                    // character neither encoding maps may draw as shape 63.
                    bytes = grTextStyle.DefaultEncoding.GetBytes(new char[] { iShapeNumber });
                    if (bytes != null && bytes.Length == 1)
                        index = FindShape((ushort)bytes[0], mShxTTf);
                }
            }

            return index;
        }

        /// <summary>
        /// Draws one glyph with no renderer, collecting its strokes as polylines in glyph
        /// coordinates. The advance comes from the pen position DrawShape adds to off and offy at
        /// the end, and the width comes from a box that starts at the origin and takes in every
        /// move, pen-up ones included; for example, a stroke to x = 6 followed by a pen-up move to
        /// x = 8 gives both advance and width 8.
        /// </summary>
        public vdArray<gPoints> Shape2GlyphString(char glyph, out double horiz_adv_x, out double vert_adv_y, out double characterwidth, bool CodePageConversion)
        {
            horiz_adv_x = 0.0;
            vert_adv_y = 0.0;
            characterwidth = 0.0;
            DrawShapeParamsToGlyph param = new DrawShapeParamsToGlyph();
            param.mBoundRectAll = new Box();
            param.mBoundRectAll.AddPoint(new gPoint());
            param.startShape();
            // The character is used directly as a shape number, with no big-font pairing, because
            // StringToCharArray is not called here.
            DrawShape(null, (ushort)glyph, null, param);
            param.finishShape();
            horiz_adv_x = param.off;
            vert_adv_y = param.offy;
            characterwidth = param.mBoundRectAll.Width;
            return param.connectionlines;
        }
        /// <summary>
        /// Replaces the base LineTo so that segments are gathered into point lists instead of being
        /// sent to a renderer; pen-up moves and subshape boundaries end the current list.
        /// </summary>
        private class DrawShapeParamsToGlyph : DrawShapeParams
        {
            public vdArray<gPoints> connectionlines = new vdArray<gPoints>();
            /// <summary>
            /// The polyline being built; once added to connectionlines it is replaced by a new
            /// list, so lists already handed over are never changed.
            /// </summary>
            private gPoints pts = new gPoints();
            public DrawShapeParamsToGlyph():base()
            {

            }
            public void startShape()
            {

            }
            /// <summary>
            /// Flushes the last polyline when finishshapeline has not already done so; an empty pts
            /// means everything was already flushed.
            /// </summary>
            public void finishShape()
            {
                if (pts.Count > 1)
                    connectionlines.AddItem(pts);
            }
            /// <summary>
            /// Any non-empty list here has at least two points, because the first segment adds both
            /// its start and its end.
            /// </summary>
            public override void finishshapeline()
            {
                if (pts.Count > 0)
                {
                    connectionlines.AddItem(pts);
                    pts = new gPoints();
                }
            }

            public override void LineTo(object sender, vdRender render, double x, double y)
            {
                gPoint np = new gPoint(x, y);
                // A pen-up move ends the current polyline but still moves the pen and still
                // enlarges the overall box.
                if (drawmode == 0)
                    this.finishshapeline();
                else
                {
                    // Zero-length segments are dropped, so repeated points such as the first point
                    // of an arc never enter a polyline.
                    double dist = this.CurrentPos.Distance2D(np);
                    if (Globals.AreEqual(dist, 0, Globals.DefaultPointEquality))
                    {
                    }
                    else
                    {
                        // A new polyline starts with the pen position from before this segment, so
                        // the first drawn segment keeps both of its ends.
                        if (pts.Count == 0)
                            pts.Add(new gPoint(this.CurrentPos));
                        pts.Add(np);

                    }
                }
                // CurrentPos is the object on top of the stack, so this moves the pen in place;
                // with an empty stack it is a throwaway point and the move is lost.
                this.CurrentPos.CopyFrom(np);
                if (mBoundRectAll != null)
                    mBoundRectAll.AddPoint(np);
            }
        }
        /// <summary>
        /// Reads a byte as a signed 8-bit value: 127 stays 127, 200 becomes -56 and 255 becomes -1.
        /// </summary>
        int fixbyte(byte _byte)
        {
            if (_byte < 128) return _byte;
            return _byte - 256;
        }
        #region Big shx compatibility
        /// <summary>
        /// True when the byte lies inside any inclusive range of the big font; it requires mBigTTf
        /// to be non-null, which its caller checks first.
        /// </summary>
        bool IsCharExistsBigShx(byte b1)
        {
            for (int i = 0; i < mBigTTf.lpRanges.Length; i++)
                if (b1 >= mBigTTf.lpRanges[i].iBegin && b1 <= mBigTTf.lpRanges[i].iEnd)
                {
                    return true;
                }
            return false;
        }
        #endregion
        /// <summary>
        /// When a big font is loaded, expands "\M+" escapes and then joins lead and trail bytes
        /// into 16-bit codes that name big-font shapes. Without a big font, the characters come
        /// back unchanged. A pair is joined only when its lead byte is in a big-font range and the
        /// joined code exists in either table.
        /// </summary>
        public char[] StringToCharArray(string str)
        {
            char[] arr = str.ToCharArray();
            if (mBigTTf == null)
                return arr;
            System.Text.Encoding enc = grTextStyle.DefaultEncoding;
            if (mOwnerStyle != null)
                enc = mOwnerStyle.CharacterEnconding;
            vdArray<char> preproc = new vdArray<char>();
            for (int i = 0; i < arr.Length; i++)
            {
                // An escape is "\M+", one character that is skipped, and four hex digits taken as
                // high and low byte; for example, "\M+18140" becomes the character 0x8140.
                if (arr.Length - i >= 7 && arr[i] == '\\' && arr[i + 1] == 'M' && arr[i + 2] == '+')
                {
                    try
                    {
                        // If the digits do not parse, nothing is added, and the eight characters
                        // of the escape are still passed over by the skip below.
                        byte b0 = byte.Parse(new string(new char[] { arr[i + 4], arr[i + 5] }), System.Globalization.NumberStyles.HexNumber | System.Globalization.NumberStyles.AllowHexSpecifier);
                        char b = (char)(byte.Parse(new string(new char[] { arr[i + 6], arr[i + 7] }), System.Globalization.NumberStyles.HexNumber | System.Globalization.NumberStyles.AllowHexSpecifier) | b0 << 8);
                        preproc.AddItem(b);
                    }
                    catch
                    {
                    }
                    i += 7;
                }
                else
                    preproc.AddItem(arr[i]);
            }
            vdArray<char> vdarr = new vdArray<char>();

            for (int i = 0; i < preproc.Count; i++)
            {
                // A character above 255 is encoded, and a two-byte result is rejoined high-first;
                // for example, bytes 0x81 0x40 become 0x8140 when 0x81 is a lead byte and shape
                // 0x8140 exists. Otherwise the original character is kept.
                if (preproc[i] > 255)
                {
                    byte[] bts = enc.GetBytes(new char[] { preproc[i] });
                    if (bts.Length == 2)
                    {
                        byte b0 = bts[0];
                        char b = (char)((bts[1]) | b0 << 8);
                        if (IsCharExistsBigShx(b0))
                            if (FindShape((ushort)b, mShxTTf) != -1 || FindShape((ushort)b, mBigTTf) != -1)
                            {
                                vdarr.AddItem(b);
                                continue;
                            }
                    }
                    vdarr.AddItem(preproc[i]);
                    continue;
                }
                // A byte-sized character followed by another byte-sized character is tried as a
                // lead/trail pair; for example, 0x81 then 0x40 becomes one character 0x8140, and i
                // skips the trail byte.
                if (i + 1 < preproc.Count)
                {
                    if (preproc[i + 1] <= 255)
                    {
                        byte b0 = (byte)(preproc[i]);
                        char b = (char)((byte)preproc[i + 1] | b0 << 8);
                        if (IsCharExistsBigShx(b0))
                            if (FindShape((ushort)b, mShxTTf) != -1 || FindShape((ushort)b, mBigTTf) != -1)
                            {
                                vdarr.AddItem(b); i++;
                                continue;
                            }
                    }

                    // A lead byte that could not form a known pair is dropped rather than drawn;
                    // the last character has no successor and is always kept.
                    if (IsCharExistsBigShx((byte)preproc[i]))
                        continue;
                    vdarr.AddItem(preproc[i]);
                    continue;
                }
                vdarr.AddItem(preproc[i]);
            }
            // Only the first Count items of the backing array are copied into the result.
            char[] retval = new char[vdarr.Count];
            Array.Copy(vdarr.ArrayItems, retval, vdarr.Count);
            return retval;
        }
        #endregion

        /// <summary>
        /// State shared by every DrawShape call for one string: the pen stack, the scale, the
        /// pen-down flag, the skip flag set by code 14, the running advance that shifts each glyph,
        /// and the bounding boxes. The callers reset the pen stack, mult, drawmode and nextcommand
        /// before each character but keep off, offy and the boxes.
        /// </summary>
        private class DrawShapeParams
        {
            /// <summary>
            /// A space is measured with its pen-up moves included, so its advance counts toward the
            /// drawn box.
            /// </summary>
            public char chr = ' ';
            /// <summary>
            /// Takes only drawn segments, plus every move of a space; SpaceToNextChar compares it
            /// with mBoundRectAll.
            /// </summary>
            public Box mBoundRect = new Box();
            /// <summary>
            /// Optional; when set, it takes every move, pen-up ones included.
            /// </summary>
            public Box mBoundRectAll;
            /// <summary>
            /// False only right after code 14; the next command then has no effect, but its operand
            /// bytes are still consumed.
            /// </summary>
            public bool nextcommand = true;
            /// <summary>
            /// Scratch points reused by every LineTo call, so no new points are allocated for each
            /// segment.
            /// </summary>
            private gPoint pp1 = new gPoint();
            private gPoint pp2 = new gPoint();
            /// <summary>
            /// 1 draws, 0 moves without drawing; changed by codes 1 and 2.
            /// </summary>
            public int drawmode = 1;
            /// <summary>
            /// Sum of the end pen positions of the earlier glyphs; LineTo adds it only to the
            /// copies it draws or measures, so the pen itself stays in glyph-local coordinates.
            /// </summary>
            public double off;
            public double offy;
            /// <summary>
            /// The top entry is the current pen; code 5 pushes a copy and code 6 pops back to the
            /// saved position.
            /// </summary>
            public Stack<gPoint> locationStack = new Stack<gPoint>(100);
            /// <summary>
            /// Returns the top entry itself, so changing the returned point moves the pen; an empty
            /// stack yields a new origin each time.
            /// </summary>
            public gPoint CurrentPos
            {
                get
                {

                    if (locationStack.Count > 0)
                        return locationStack.Peek();
                    return new gPoint();
                }
            }
            /// <summary>
            /// Scale applied to every vector and arc length; codes 3 and 4 divide and multiply it,
            /// and big-font shapes divide it by their scale ratio.
            /// </summary>
            public double mult = 1;
            public DrawShapeParams()
            {
                locationStack.Push(new gPoint(0, 0));
                mBoundRect.Empty();
            }
            /// <summary>
            /// When non-zero, segments are drawn as polylines with this thickness instead of plain
            /// lines.
            /// </summary>
            public double thickness;
            public virtual void finishshapeline()
            {

            }
            /// <summary>
            /// Moves the pen before any test, so skipped and pen-up segments still move it. With a
            /// renderer, pen-up and zero-length segments are not drawn; without one, pen-up moves
            /// still reach mBoundRectAll and, for a space, mBoundRect.
            /// </summary>
            public virtual void LineTo(object sender, vdRender render, double x, double y)
            {
                this.pp1.CopyFrom(this.CurrentPos);
                this.pp2.SetValue(x, y, 0.0);
                this.CurrentPos.CopyFrom(this.pp2);

                if ((drawmode == 0 && render != null) || Globals.AreEqual(pp1.Distance2D(pp2), 0, Globals.DefaultPointEquality))
                    return;

                // The offset is added only to the copies, after the stored pen has already been
                // updated in local coordinates.
                pp1.x += off;
                pp1.y += offy;

                pp2.x += off;
                pp2.y += offy;

                if (render != null)
                {
                    if (thickness != 0)
                    {
                        gPoints pts = new gPoints();
                        pts.Add(pp1);
                        pts.Add(pp2);
                        render.DrawPLine(sender, pts, thickness);
                    }
                    else
                        render.DrawLine(sender, pp1, pp2);
                    return;
                }

                // For glyphs other than a space, only drawn segments widen mBoundRect, so it keeps
                // the inked extent apart from the overall extent.
                if (chr == ' ' || (drawmode != 0))
                {
                    this.mBoundRect.AddPoint(pp1);
                    this.mBoundRect.AddPoint(pp2);
                }

                if (mBoundRectAll != null)
                {
                    this.mBoundRectAll.AddPoint(pp1);
                    this.mBoundRectAll.AddPoint(pp2);
                }

            }
        }

        /// <summary>
        /// Records which parser built a table; DrawShape reads code 7 operands according to it and
        /// uses it to decide which table to drop after a failure.
        /// </summary>
        public enum ShxFontType
        {
            Normal,
            Unicode,
            BigFont
        }

        /// <summary>
        /// Main table, searched first by DrawShape and the only target of FindShape_Convert255; its
        /// above and below give Ascent and Descent.
        /// </summary>
        private TTFOutLines mShxTTf;
        /// <summary>
        /// Big-font table; while it is non-null, StringToCharArray joins byte pairs and DrawShape
        /// rescales the shapes it takes from here.
        /// </summary>
        private TTFOutLines mBigTTf;
        /// <summary>
        /// 1 when no main font is loaded; DrawShape divides a big font's above value by this to
        /// scale big-font shapes.
        /// </summary>
        public double Ascent
        {
            get
            {
                if (mShxTTf == null)
                    return 1.0;
                return mShxTTf.above;
            }
        }
        public double Descent
        {
            get
            {
                if (mShxTTf == null)
                    return 0.0;
                return mShxTTf.below;
            }
        }

        /// <summary>
        /// Looks only at the main table; a loaded big font on its own still counts as clear.
        /// </summary>
        public bool IsClear()
        {
            return this.mShxTTf == null;
        }
        public bool IsBig()
        {
            return this.mBigTTf != null;
        }
        /// <summary>
        /// Drops both tables but leaves both file names as they are.
        /// </summary>
        public void Clear()
        {
            mShxTTf = null;
            mBigTTf = null;
        }
        public string ShxFileName
        {
            get { return mShxFileName; }
            // A file whose header is neither normal nor unicode changes nothing; a header that
            // matches but fails to parse sets the name and leaves the table null.
            set
            {
                if (IsNormalFont(value))
                {
                    mShxFileName = value;
                    mShxTTf = ProcessNormal(value);
                }
                else if (IsUnicodeFont(value))
                {
                    mShxFileName = value;
                    mShxTTf = ProcessUnicode(value);
                }
            }
        }

        public string BigFileName
        {
            get { return mBigFileName; }
            // Accepts only files with the big-font signature; a failed parse stores the name and
            // sets the table to null.
            set
            {
                if (IsBigFont(value))
                {
                    mBigFileName = value;
                    mBigTTf = ProcessBig(value);
                }
            }
        }
        /// <summary>
        /// Measures "|", after big-font conversion, with no renderer and returns how far all moves
        /// reach past the inked part, never below 0. For example, a bar inked at x = 2 with a final
        /// pen-up move to x = 6 gives 4.
        /// </summary>
        public double SpaceToNextChar()
        {
            DrawShapeParams param = new DrawShapeParams();
            // Both boxes start with the origin, so a glyph that draws nothing still measures from
            // 0 rather than from an empty box.
            param.mBoundRect.AddPoint(new gPoint());
            param.mBoundRectAll = new Box();
            param.mBoundRectAll.AddPoint(new gPoint());
            string arr = "|";
            char[] str = StringToCharArray(arr);
            for (int i = 0; i < str.Length; i++)
            {
                // The per-character reset keeps pen state and scale from leaking from one glyph
                // into the next, while off keeps advancing.
                param.drawmode = 1;
                param.locationStack.Clear();
                param.locationStack.Push(new gPoint());
                param.mult = 1;
                param.nextcommand = true;
                param.chr = str[i];
                DrawShape(null, str[i], null, param);
            }

            return Math.Max(0, param.mBoundRectAll.Right - param.mBoundRect.Right);
        }
        /// <summary>
        /// Runs the string without a renderer and returns the box of inked segments in string
        /// coordinates, origin included; extra is not read.
        /// </summary>
        public MiviTro.Geometry.Box GetBaseTextBox(string str, grTextStyleExtra extra)
        {
            DrawShapeParams param = new DrawShapeParams();
            param.mBoundRect.AddPoint(new gPoint());

            char[] arr = StringToCharArray(str);
            foreach (char chr in arr)
            {
                param.drawmode = 1;
                param.locationStack.Clear();
                param.locationStack.Push(new gPoint());
                param.mult = 1;
                param.nextcommand = true;
                param.chr = chr;
                DrawShape(null, (ushort)chr, null, param);
            }
            return param.mBoundRect;
        }

        /// <summary>
        /// Sends each character's segments to the renderer, shifted by the running advance;
        /// thickness is copied for each character because DrawShape does not reset it.
        /// </summary>
        public void DrawString(object sender, vdRender render, grTextStyleExtra extra, string str, double thickness)
        {
            DrawShapeParams param = new DrawShapeParams();

            char[] arr = StringToCharArray(str);

            for (int i = 0; i < arr.Length; i++)
            {
                param.drawmode = 1;
                param.locationStack.Clear();
                param.locationStack.Push(new gPoint());
                param.mult = 1;
                param.nextcommand = true;
                param.thickness = thickness;
                param.chr = arr[i];
                DrawShape(sender, (ushort)arr[i], render, param);
            }
        }
        
        /// <summary>
        /// Scratch values for the arc and vector commands; a nested code 7 call overwrites them,
        /// and each command finishes using its values before any later command recomputes them.
        /// </summary>
        private double direct;
        private double len;
        private double angle;
        private double ddy;
        private double chord;
        private double altitude;
        private double val1;
        private double val2;
        private double ang2;
        private double mx;
        private double my;
        private double cx;
        private double cy;
        private double sa;
        private double ea;
        private double rad;
        private double da;
        private double Bulge;
        private double ddx;
        private double ang;
        /// <summary>
        /// Shape number taken from a code 7 operand.
        /// </summary>
        private ushort shapeNumber;
        private int kk;
        private int typ;
        /// <summary>
        /// Direction of the current arc in codes 10 and 11: when set, the arc is traced clockwise.
        /// </summary>
        bool isnegative;
        int foct;
        int noct;
        /// <summary>
        /// Supplies the encoding for character conversion, and has its font file names cleared when
        /// a shape fails to run.
        /// </summary>
        public grTextStyle mOwnerStyle;
        /// <summary>
        /// Arcs are drawn as this many chords, which is 17 points including the start.
        /// </summary>
        const int numdiv = 16;
        /// <summary>
        /// Numbers of the shapes currently running on a chain of nested code 7 calls; a subshape
        /// already in the set is not entered again, so mutual references cannot recurse without
        /// end.
        /// </summary>
        private readonly HashSet<ushort> mActiveShapes = new HashSet<ushort>();
        /// <summary>
        /// Finds the shape in the main table, then in the big table, then through code-page
        /// conversion into the main table, and runs its command bytes against param. A big-font
        /// shape divides mult by above over Ascent. At the end the final pen position is added to
        /// off and offy as the advance, and any exception drops the font the shape came from.
        /// </summary>
        private void DrawShape(object sender, ushort iShapeNumber, vdRender render, DrawShapeParams param)
        {
            TTFOutLines outlines;
            SHAPESTRUCT shapestruct;
            int indexOfShape = -1;
            // Stays 1 unless the shape comes from the big font; it is reused when a subshape is
            // called.
            double cTTF_Ascent = 1;
            indexOfShape = FindShape(iShapeNumber, mShxTTf);
            if (indexOfShape == -1)
            {
                indexOfShape = FindShape(iShapeNumber, this.mBigTTf);
                if (indexOfShape == -1)
                {
                    indexOfShape = FindShape_Convert255((char)iShapeNumber);
                    if (indexOfShape == -1)
                        return;
                    shapestruct = mShxTTf.charInf[indexOfShape];
                    outlines = mShxTTf;
                }
                else
                {
                    shapestruct = mBigTTf.charInf[indexOfShape];
                    outlines = mBigTTf; 
                    // For example, a big font with above 16 and a main Ascent of 8 gives a ratio
                    // of 2, so the shape is drawn at half the scale; an above of 0 is treated as
                    // 8.
                    double mult2 = mBigTTf.above;
                    if (mult2 == 0) mult2 = 8;
                    if (mult2 != 0)
                    {
                        cTTF_Ascent = Math.Abs(mult2/Ascent);
                        param.mult /= cTTF_Ascent;
                    }
                }
            }
            else
            {
                shapestruct = mShxTTf.charInf[indexOfShape];
                outlines = mShxTTf;
            }
            
            // A shape without command bytes draws nothing and does not advance the string.
            if (shapestruct.lpszSpecBytes == null)
                return;

            // Code 6 can leave the stack empty for the next character, so an origin is pushed to
            // give the pen somewhere to be stored.
            if (param.locationStack.Count == 0)
            {
                param.locationStack.Push(new gPoint());
            }
            try
            {
                // The last byte is never interpreted; the loop treats it as the shape's end
                // marker.
                for (UInt32 bytelen = 0; (long)shapestruct.lpszSpecBytes.Length - 1 > bytelen; bytelen++)
                {
                    byte b = shapestruct.lpszSpecBytes[bytelen];
                    switch (b)//b.code=0  end shape
                    {
                        // 0 ends a command group; here it only clears a pending skip.
                        case 0:
                            param.nextcommand = true;
                            continue;
                        // 1 puts the pen down. When the pen is already down it returns early,
                        // leaving a pending skip in place for the next command.
                        case 1://b.code=1
                            {
                                if (param.drawmode == 1)
                                    continue;
                                if (param.nextcommand)
                                    param.drawmode = 1;
                                param.nextcommand = true;
                                continue;
                            }
                        // 2 lifts the pen, unless a pending skip swallows it.
                        case 2://b.code=2
                            {
                                if (param.nextcommand)
                                {
                                    param.drawmode = 0;
                                }
                                param.nextcommand = true;
                                continue;
                            }
                        // 5 saves a copy of the pen, so later moves change the copy and code 6 can
                        // return to the saved point; the glyph collector closes its current
                        // polyline first.
                        case 5://b.code=5
                            {
                                if (param.nextcommand)
                                {
                                   param.finishshapeline();
                                   param.locationStack.Push(new gPoint(param.CurrentPos));
                                   
                                }
                                param.nextcommand = true;
                                continue;
                            }
                        // 6 pops back to the previously saved position; popping the last entry
                        // leaves CurrentPos returning throwaway points, so moves are not kept.
                        case 6://b.code=6

                            {

                                if (param.nextcommand)
                                {
                                    if (param.locationStack.Count > 0)
                                    {
                                        param.locationStack.Pop(); 
                                    }
                                    param.finishshapeline();
                                }
                                param.nextcommand = true;
                                continue;
                            }
                        // 14 makes the next command do nothing while its operands are still read,
                        // so the byte stream stays aligned.
                        case 14:
                            // b.code=14
                            param.nextcommand = false;
                            continue;
                        // 3 divides the scale by the next byte, and 4 multiplies it; for example,
                        // mult 1 followed by 3,2 gives 0.5, and then 4,5 gives 2.5. The operand
                        // byte is consumed even when skipped.
                        case 3://b.code=3
                            {
                                if (param.nextcommand)
                                {
                                    param.mult /= shapestruct.lpszSpecBytes[bytelen + 1];
                                }
                                bytelen++;
                                param.nextcommand = true;
                                continue;
                            }
                        case 4://b.code=4

                            {

                                if (param.nextcommand)
                                {
                                    param.mult *= shapestruct.lpszSpecBytes[bytelen + 1];
                                }
                                bytelen++;
                                param.nextcommand = true;

                                continue;
                            }
                        // 7 draws another shape by number. Normal and big fonts use one byte, or 0
                        // followed by a two-byte number and four ignored bytes; unicode fonts use
                        // two bytes, high byte first. inclen is how many operand bytes to pass
                        // over afterwards.
                        case 7://b.code=7
                            {
                                UInt32 inclen = 0;

                                if (outlines.type != ShxFontType.Unicode)
                                {
                                    if (shapestruct.lpszSpecBytes[bytelen + 1] != 0)
                                    {
                                        shapeNumber = shapestruct.lpszSpecBytes[bytelen + 1];
                                        inclen = 1;
                                    }
                                    else
                                    {
                                        // An extended big font reference is 7,0, a two-byte number,
                                        // then x, y, width and height bytes, which are passed over.
                                        shapeNumber = (UInt16)((shapestruct.lpszSpecBytes[bytelen + 2] << 8) | shapestruct.lpszSpecBytes[bytelen + 3]);
                                        inclen = 7;
                                    }
                                }
                                else
                                {
                                    // The masking sequence leaves the high operand byte in the
                                    // upper half and the low one in the lower half; for example,
                                    // 7,0x01,0x41 gives shape 0x0141.
                                    shapeNumber = 0;
                                    shapeNumber &= 0xFF;
                                    shapeNumber |= (UInt16)((shapestruct.lpszSpecBytes[bytelen + 1] << 8) & 0xFF00);
                                    shapeNumber &= 0xFF00;
                                    shapeNumber |= (UInt16)(shapestruct.lpszSpecBytes[bytelen + 2] & 0xFF);
                                    inclen = 2;
                                }

                                // Skipped when a skip is pending, when the shape names itself, or
                                // when it is already running higher up the chain.
                                if (param.nextcommand && shapeNumber != iShapeNumber && !mActiveShapes.Contains(shapeNumber))
                                {
                                    // The nested call adds its own end pen to off and offy, which
                                    // must not count as advance, so both are saved and restored;
                                    // the pen stack is shared, so the parent continues from
                                    // wherever the subshape left the pen.
                                    double off = param.off;
                                    double offy = param.offy;
                                    // Undoes this shape's big-font division before the nested
                                    // call; a nested big-font shape divides again and is drawn at
                                    // the same scale, and mult keeps that value after the call.
                                    param.mult *= cTTF_Ascent;
                                    // The caller is marked active, and the finally removes the
                                    // mark even when the nested call returns early.
                                    mActiveShapes.Add(iShapeNumber);
                                    try
                                    {
                                        // A failure inside the nested shape is handled by that
                                        // nested call's own handler, using the nested shape's
                                        // table.
                                        DrawShape(sender, shapeNumber, render, param);
                                    }
                                    finally
                                    {
                                        mActiveShapes.Remove(iShapeNumber);
                                    }
                                    param.off = off;
                                    param.offy = offy;
                                }
                                bytelen += inclen;
                                param.nextcommand = true;
                                continue;

                            }
                        // 8 is one move by two signed bytes scaled by mult; for example, operands
                        // 253 and 5 with mult 2 move by (-6, 10).
                        case 8://b.code=8
                            {
                                if ((long)shapestruct.lpszSpecBytes.Length - 2 > bytelen)
                                {
                                    if (param.nextcommand)
                                    {
                                        gPoint p1 = param.CurrentPos;
                                        param.LineTo(sender, render, fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult + p1.x, fixbyte(shapestruct.lpszSpecBytes[bytelen + 2]) * param.mult + p1.y);
                                    }
                                    bytelen += 2;
                                    param.nextcommand = true;
                                    continue;
                                }
                                // A code 8 without two operand bytes left throws; the handler
                                // below turns that into dropping this shape's font table.
                                bytelen = (uint)shapestruct.lpszSpecBytes.Length - 1;
                                param.nextcommand = false;

                                throw new Exception("Wrong Shx File");
                            }
                        // 9 is a series of signed moves ended by the pair 0,0; that pair also
                        // passes through LineTo as a zero move, which is dropped. Running past the
                        // end of the bytes throws into the same handler as code 8.
                        case 9://b.code=9
                            {
                                param.finishshapeline();
                                do
                                {
                                    if (param.nextcommand)
                                    {
                                        gPoint p1 = param.CurrentPos;
                                        param.LineTo(sender, render, fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult + p1.x, fixbyte(shapestruct.lpszSpecBytes[bytelen + 2]) * param.mult + p1.y);
                                    }
                                    bytelen += 2;
                                } while (shapestruct.lpszSpecBytes[bytelen - 1] != 0 || shapestruct.lpszSpecBytes[bytelen] != 0);

                                param.finishshapeline();
                                param.nextcommand = true;
                                continue;
                            }
                        // 10 is an arc made of whole octants: a signed radius byte, then a byte
                        // whose high bit sets the direction and whose remaining value gives the
                        // start octant (upper four bits) and, through Globals.DivRem, the octant
                        // count. For example, 0x23 or 0xA3 both start at octant 2, which is 90
                        // degrees.
                        case 10://b.code=10

                            {
                                gPoint CurrentPos = param.CurrentPos;
                                isnegative = shapestruct.lpszSpecBytes[bytelen + 2] > 127;

                                if (!isnegative)
                                {
                                    foct = shapestruct.lpszSpecBytes[bytelen + 2] / numdiv;
                                    noct = Globals.DivRem(shapestruct.lpszSpecBytes[bytelen + 2], 16.0);
                                }
                                else
                                {
                                    foct = (shapestruct.lpszSpecBytes[bytelen + 2] - 128) / numdiv;
                                    noct = Globals.DivRem(shapestruct.lpszSpecBytes[bytelen + 2] - 128, 16.0);
                                }


                                // Unlike code 11, the radius is signed here, so a negative radius
                                // puts the centre on the other side of the pen.
                                rad = fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult;
                                sa = foct * Math.PI / 4.0;
                                if (isnegative)
                                    ea = sa - noct * Math.PI / 4;
                                else
                                    ea = sa + noct * Math.PI / 4;

                                sa = Globals.FixAngle(sa);
                                ea = Globals.FixAngle(ea);

                                // The pen sits on the circle at the start angle, so the centre
                                // lies one radius away in the opposite direction.
                                cx = Math.Cos(sa + Math.PI) * rad + CurrentPos.x;
                                cy = Math.Sin(sa + Math.PI) * rad + CurrentPos.y;

                                // Clockwise arcs are swapped and drawn with kk counting down from
                                // 16, so the points still run from the original start to the
                                // original end.
                                if (isnegative)
                                {
                                    double swap = sa;
                                    sa = ea;
                                    ea = swap;
                                }

                                if (param.nextcommand)
                                {
                                    da = ea - sa;
                                    da = Globals.FixAngle(da);
                                    // A zero sweep means a full circle rather than nothing.
                                    if (da == 0)
                                        da += Math.PI * 2.0;
                                    kk = 0;
                                    if (isnegative)
                                        kk = numdiv;
                                    param.finishshapeline();
                                    // Seventeen points from kk = 0 to 16; the first equals the pen
                                    // and is dropped as zero length.
                                    for (int i = 0; i <= numdiv; i++)
                                    {
                                        param.LineTo(sender, render,
                                            Math.Cos(sa + (da * kk) / 16.0) * rad + cx,
                                            Math.Sin(sa + (da * kk) / 16.0) * rad + cy);
                                        if (isnegative)
                                            kk--;
                                        else
                                            kk++;
                                    }
                                    param.finishshapeline();
                                    // The pen is set to the arc's end in place, because CurrentPos
                                    // is the stack's top object.
                                    if (isnegative)
                                    {
                                        CurrentPos.x = Math.Cos(sa) * rad + cx;
                                        CurrentPos.y = Math.Sin(sa) * rad + cy;
                                    }
                                    else
                                    {
                                        CurrentPos.x = Math.Cos(ea) * rad + cx;
                                        CurrentPos.y = Math.Sin(ea) * rad + cy;
                                    }
                                }
                                // Radius and octant bytes are passed over whether or not the arc
                                // was drawn, so a skipped arc leaves the pen where it was.
                                bytelen += 2;
                                param.nextcommand = true;
                                continue;
                            }
                        // 11 is an arc with fractional ends and five operands: start offset, end
                        // offset, a 16-bit radius with its high byte first, and a signed byte
                        // holding the direction (sign), the start octant (bits 4 to 6) and the
                        // octant count (low 3 bits, with 0 meaning 8).
                        case 11://b.code=11

                            {
                                gPoint p1 = param.CurrentPos;
                                byte b2 = shapestruct.lpszSpecBytes[bytelen + 1];
                                byte b3 = shapestruct.lpszSpecBytes[bytelen + 2];
                                int b4 = (shapestruct.lpszSpecBytes[bytelen + 3] << 8) + shapestruct.lpszSpecBytes[bytelen + 4];
                                sbyte b5 = (sbyte)shapestruct.lpszSpecBytes[bytelen + 5];
                                sbyte b0 = (b5 < 0 ? b5 : b5);
                                int oct = (b0 & 0x70) >> 4;
                                int pixradius = b0 & 7;
                                if (pixradius == 0)
                                    pixradius = 8;
                                double startAngle = 0.0;
                                double ang = 0.0;

                                // Angles are built in degrees. For example, offsets 0 and 0 with
                                // 0x12 start at 45 degrees and sweep 90; a set direction bit
                                // subtracts the start offset and negates the sweep.
                                if (b5 < 0)
                                {
                                    startAngle = oct * 45 - b2 * 0.17578125;
                                    if (b3 != 0)
                                        ang = (pixradius - 1) * 45 + b3 * 0.17578125 - b2 * 0.17578125;
                                    else
                                        ang = pixradius * 45 - b2 * 0.17578125;
                                    ang = -ang;

                                }
                                else
                                {
                                    startAngle = oct * 45 + b2 * 0.17578125;
                                    if (b3 != 0)
                                        ang = (pixradius - 1) * 45 + b3 * 0.17578125 - b2 * 0.17578125;
                                    else
                                        ang = pixradius * 45 - b2 * 0.17578125;
                                }
                                isnegative = b5 < 0;
                                // The radius is unsigned here, unlike the signed radius byte of
                                // code 10.
                                rad = b4 * param.mult;

                                sa = startAngle;
                                ea = startAngle + ang;

                                // Converted to radians, and from here the arc is drawn exactly as
                                // in code 10.
                                sa *= Math.PI / 180.0;
                                ea *= Math.PI / 180.0;

                                sa = Globals.FixAngle(sa);
                                ea = Globals.FixAngle(ea);

                                cx = Math.Cos(sa + Math.PI) * rad + p1.x;
                                cy = Math.Sin(sa + Math.PI) * rad + p1.y;

                                if (isnegative)
                                {
                                    double swap = sa;
                                    sa = ea;
                                    ea = swap;
                                }

                                if (param.nextcommand)
                                {
                                    da = ea - sa;
                                    da = Globals.FixAngle(da);

                                    if (da == 0)
                                        da += Math.PI * 2.0;
                                    kk = 0;
                                    if (isnegative)
                                        kk = numdiv;
                                    param.finishshapeline();
                                    for (int i = 0; i <= numdiv; i++)
                                    {
                                        param.LineTo(sender, render,
                                            Math.Cos(sa + (da * kk) / numdiv) * rad + cx,
                                            Math.Sin(sa + (da * kk) / numdiv) * rad + cy);
                                        if (isnegative)
                                            kk--;
                                        else
                                            kk++;
                                    }
                                    param.finishshapeline();
                                    if (isnegative)
                                    {
                                        p1.x = Math.Cos(sa) * rad + cx;
                                        p1.y = Math.Sin(sa) * rad + cy;
                                    }
                                    else
                                    {
                                        p1.x = Math.Cos(ea) * rad + cx;
                                        p1.y = Math.Sin(ea) * rad + cy;
                                    }
                                }

                                // All five operand bytes are passed over whether or not the arc
                                // was drawn.
                                bytelen += 5;

                                param.nextcommand = true;

                                continue;
                            }
                        // 12 is a single bulge arc: signed dx, dy and a bulge byte that is divided
                        // by 127; a bulge of 0 draws a straight line. For example, dx 4, dy 0 and
                        // bulge 127 give chord 4, height 2 and radius (4 + 4) / 4 = 2, which is a
                        // half circle centred at the chord's midpoint.
                        case 12:
                            {
                                gPoint pos = param.CurrentPos;

                                Bulge = fixbyte(shapestruct.lpszSpecBytes[bytelen + 3]) / 127.0;
                                ddx = fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult;
                                ddy = fixbyte(shapestruct.lpszSpecBytes[bytelen + 2]) * param.mult;
                                chord = Math.Sqrt(ddx * ddx + ddy * ddy);
                                if (Bulge == 0.0)
                                {
                                    if (param.nextcommand)
                                    {
                                        param.LineTo(sender, render, fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult + pos.x, fixbyte(shapestruct.lpszSpecBytes[bytelen + 2]) * param.mult + pos.y);
                                    }

                                }
                                else if (chord > 1e-8)
                                {
                                    altitude = (Math.Abs(Bulge * chord / 2.0));
                                    val1 = (chord / 2.0) * (chord / 2.0);
                                    val2 = altitude * altitude;
                                    // Radius from the chord and the arc height: ((chord/2)² +
                                    // height²) / (2·height).
                                    rad = Math.Abs((val1 + val2) / (altitude * 2.0));
                                    // Four times the arctangent of the bulge is the angle the arc
                                    // spans, for example π for bulge 1.
                                    ang = Math.Atan(Math.Abs(Bulge)) * 4;
                                    ang = Globals.FixAngle(ang);
                                    ang2 = Math.Atan2(ddy, ddx);
                                    mx = ddx / 2.0 + pos.x;
                                    my = ddy / 2.0 + pos.y;
                                    // When the height is no greater than the radius, the arc is at
                                    // most a half circle and the centre is turned from the chord
                                    // by (π − ang)/2; otherwise it is turned by ang/2. The bulge
                                    // sign picks the side.
                                    if (altitude <= rad)
                                    {
                                        if (Bulge < 0.0)
                                        {
                                            cx = Math.Cos(ang2 - (Math.PI - ang) / 2.0) * rad + pos.x;
                                            cy = Math.Sin(ang2 - (Math.PI - ang) / 2.0) * rad + pos.y;
                                        }
                                        else
                                        {
                                            cx = Math.Cos(ang2 + (Math.PI - ang) / 2.0) * rad + pos.x;
                                            cy = Math.Sin(ang2 + (Math.PI - ang) / 2.0) * rad + pos.y;
                                        }
                                    }
                                    else
                                    {
                                        if (Bulge < 0.0)
                                        {
                                            cx = Math.Cos(ang2 - (ang) / 2.0) * rad + pos.x;
                                            cy = Math.Sin(ang2 - (ang) / 2.0) * rad + pos.y;
                                        }
                                        else
                                        {
                                            cx = Math.Cos(ang2 + (ang) / 2.0) * rad + pos.x;
                                            cy = Math.Sin(ang2 + (ang) / 2.0) * rad + pos.y;
                                        }
                                    }

                                    // A positive bulge runs counterclockwise from the pen to the
                                    // chord's end; a negative one swaps the angles and counts kk
                                    // down, as the octant arcs do.
                                    if (Bulge > 0.0)
                                    {
                                        sa = Math.Atan2(pos.y - cy, pos.x - cx);
                                        ea = Math.Atan2(pos.y + ddy - cy, pos.x + ddx - cx);
                                    }
                                    else
                                    {
                                        ea = Math.Atan2(pos.y - cy, pos.x - cx);
                                        sa = Math.Atan2(pos.y + ddy - cy, pos.x + ddx - cx);
                                    }
                                    da = ea - sa;
                                    da = Globals.FixAngle(da);
                                    if (da == 0)
                                        da += Math.PI * 2.0;
                                    kk = 0;
                                    if (Bulge < 0.0)
                                        kk = numdiv;
                                    param.finishshapeline();
                                    for (int i = 0; i <= numdiv; i++)
                                    {
                                        param.LineTo(sender, render, Math.Cos(sa + (da * kk) / 16.0) * rad + cx, Math.Sin(sa + (da * kk) / 16.0) * rad + cy);
                                        if (Bulge < 0)
                                            kk--;
                                        else
                                            kk++;
                                    }
                                    param.finishshapeline();
                                    // The pen is set to the computed end, in place, on the stack's
                                    // top point.
                                    if (Bulge > 0.0)
                                    {
                                        pos.x = Math.Cos(ea) * rad + cx;
                                        pos.y = Math.Sin(ea) * rad + cy;
                                    }
                                    else
                                    {
                                        pos.x = Math.Cos(sa) * rad + cx;
                                        pos.y = Math.Sin(sa) * rad + cy;
                                    }
                                }
                                else
                                    param.nextcommand = false;
                                // The three operand bytes are passed over in every branch.
                                bytelen += 3;
                                param.nextcommand = true;
                                continue;
                            }
                        // 13 is a series of bulge arcs, each a dx, dy, bulge triple handled as in
                        // code 12, ended by a dx,dy pair of 0,0 that has no bulge byte.
                        case 13:
                            {
                                gPoint pos = param.CurrentPos;
                                do
                                {
                                    Bulge = fixbyte(shapestruct.lpszSpecBytes[bytelen + 3]) / 127.0;
                                    ddx = fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult;
                                    ddy = fixbyte(shapestruct.lpszSpecBytes[bytelen + 2]) * param.mult;
                                    chord = Math.Sqrt(ddx * ddx + ddy * ddy);
                                    if (Bulge == 0.0)
                                    {
                                        if (param.nextcommand)
                                        {
                                            param.LineTo(sender, render, fixbyte(shapestruct.lpszSpecBytes[bytelen + 1]) * param.mult + pos.x, fixbyte(shapestruct.lpszSpecBytes[bytelen + 2]) * param.mult + pos.y);
                                        }

                                    }
                                    else if (chord > 1e-8)
                                    {
                                        altitude = (Math.Abs(Bulge * chord / 2.0));
                                        val1 = (chord / 2.0) * (chord / 2.0);
                                        val2 = altitude * altitude;
                                        rad = Math.Abs((val1 + val2) / (altitude * 2.0));
                                        ang = Math.Atan(Math.Abs(Bulge)) * 4;
                                        ang = Globals.FixAngle(ang);
                                        ang2 = Math.Atan2(ddy, ddx);
                                        mx = ddx / 2.0 + pos.x;
                                        my = ddy / 2.0 + pos.y;
                                        if (altitude <= rad)
                                        {
                                            if (Bulge < 0.0)
                                            {
                                                cx = Math.Cos(ang2 - (Math.PI - ang) / 2.0) * rad + pos.x;
                                                cy = Math.Sin(ang2 - (Math.PI - ang) / 2.0) * rad + pos.y;
                                            }
                                            else
                                            {
                                                cx = Math.Cos(ang2 + (Math.PI - ang) / 2.0) * rad + pos.x;
                                                cy = Math.Sin(ang2 + (Math.PI - ang) / 2.0) * rad + pos.y;
                                            }
                                        }
                                        else
                                        {
                                            if (Bulge < 0.0)
                                            {
                                                cx = Math.Cos(ang2 - (ang) / 2.0) * rad + pos.x;
                                                cy = Math.Sin(ang2 - (ang) / 2.0) * rad + pos.y;
                                            }
                                            else
                                            {
                                                cx = Math.Cos(ang2 + (ang) / 2.0) * rad + pos.x;
                                                cy = Math.Sin(ang2 + (ang) / 2.0) * rad + pos.y;
                                            }
                                        }

                                        if (Bulge > 0.0)
                                        {
                                            sa = Math.Atan2(pos.y - cy, pos.x - cx);
                                            ea = Math.Atan2(pos.y + ddy - cy, pos.x + ddx - cx);
                                        }
                                        else
                                        {
                                            ea = Math.Atan2(pos.y - cy, pos.x - cx);
                                            sa = Math.Atan2(pos.y + ddy - cy, pos.x + ddx - cx);
                                        }
                                        da = ea - sa;
                                        da = Globals.FixAngle(da);
                                        if (da == 0)
                                            da += Math.PI * 2.0;
                                        kk = 0;
                                        if (Bulge < 0.0)
                                            kk = numdiv;
                                        param.finishshapeline();
                                        for (int i = 0; i <= numdiv; i++)
                                        {
                                            param.LineTo(sender, render, Math.Cos(sa + (da * kk) / 16.0) * rad + cx, Math.Sin(sa + (da * kk) / 16.0) * rad + cy);
                                            if (Bulge < 0)
                                                kk--;
                                            else
                                                kk++;
                                        }
                                        param.finishshapeline();
                                        if (Bulge > 0.0)
                                        {
                                            pos.x = Math.Cos(ea) * rad + cx;
                                            pos.y = Math.Sin(ea) * rad + cy;
                                        }
                                        else
                                        {
                                            pos.x = Math.Cos(sa) * rad + cx;
                                            pos.y = Math.Sin(sa) * rad + cy;
                                        }
                                    }
                                    else
                                        param.nextcommand = false;
                                    // bytelen now sits on this triple's bulge byte, so the loop
                                    // test reads the next triple's dx and dy to detect the
                                    // terminator.
                                    bytelen += 3;
                                } while (shapestruct.lpszSpecBytes[bytelen + 1] != 0 || shapestruct.lpszSpecBytes[bytelen + 2] != 0);
                                // Passes the two-byte terminator; the for step then moves to the
                                // next command.
                                bytelen += 2;
                                param.nextcommand = true;
                                continue;
                            }

                        // Any other byte is a vector: its high four bits give the length and its
                        // low four bits one of 16 directions. Masking the signed value still
                        // yields the original nibbles; for example, 0xA3 gives length 10 and
                        // direction 3.
                        default:
                            {
                                gPoint p1 = param.CurrentPos;
                                if (param.nextcommand)
                                {
                                    direct = (fixbyte(shapestruct.lpszSpecBytes[bytelen]) & 0xf);
                                    len = (((fixbyte(shapestruct.lpszSpecBytes[bytelen]) & 0xf0) >> 4) * param.mult);
                                    angle = 0.0;
                                    typ = Globals.DivRem(direct, 4.0);
                                    // typ 0 moves straight along an axis, in 90-degree steps of
                                    // direction/4; for example, direction 4 here gives 90 degrees.
                                    if (typ == 0)
                                        angle = Math.PI / 2.0 * (int)(direct / 4.0);
                                    else if (typ == 1)
                                    {
                                        // The typ 1 and 3 directions lie between an axis and a
                                        // diagonal; with length 1, direction 1 moves by (1, 0.5)
                                        // and direction 3 by (0.5, 1), because √1.25 times the
                                        // cosine and sine of 26.57 degrees are 1 and 0.5.
                                        len *= Math.Sqrt(1.25);
                                        angle = Math.PI / 2.0 * ((direct - 1.0) / 4.0) + Math.Atan(0.5);//26.56505*d;
                                    }
                                    else if (typ == 2)
                                    {
                                        // Diagonals scale by √2, so length 1 at direction 2 moves
                                        // by exactly (1, 1).
                                        len *= Math.Sqrt(2);
                                        angle = Math.PI / 2.0 * ((direct - 2.0) / 4.0) + Math.PI / 4.0; //45*d;
                                    }
                                    else
                                    {
                                        len *= Math.Sqrt(1.25);
                                        angle = Math.PI / 2.0 * ((direct - 3.0) / 4.0) + Math.PI / 2.0 - Math.Atan(0.5);//53.13011*d;
                                    }
                                    param.LineTo(sender, render, Math.Cos(angle) * len + p1.x, Math.Sin(angle) * len + p1.y);
                                }
                                param.nextcommand = true;
                                continue;
                            }
                    }
                }
                // The final pen position becomes the advance for the next glyph. It is added only
                // when the loop finishes, so a failed shape adds none.
                param.off += param.CurrentPos.x;
                param.offy += param.CurrentPos.y;
            }
            catch
            {
                // A failing big-font shape drops only the big font and its names, while any other
                // shape clears both tables; mBigFileName is left as it was in that second case.
                if (outlines.type == ShxFontType.BigFont)
                {
                    mBigTTf = null;
                    mBigFileName = "";
                    if (mOwnerStyle != null)
                        mOwnerStyle.SHXBigFontFile = "";
                }
                else
                {
                    this.Clear();
                    this.mShxFileName = "";
                    if (mOwnerStyle != null)
                        mOwnerStyle.FontFile = "";
                }
            }
        }
    }
}

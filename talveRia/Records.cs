/*
 * Converts a binary DXF file into the text form of alternating group-code and value lines.
 * LoadRecords skips a 22-byte header and uses the next two bytes to choose Read2000Binary
 * (two-byte codes) or Read12Binary (one-byte codes). Both loops map each code to a value kind with
 * Checkcode2000 or Checkcode12, read the value with the matching Read helper and append a
 * Recordbin to the shared Records list. LoadRecords then writes that list as lines into a memory
 * stream and returns a reader at its start.
 */
using System;
using System.IO;
using Microsoft.VisualBasic;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Serialize;

namespace talveRia
{
    internal class Records : vdArray<Recordbin>
    {
        // PACKAGE - helper functions to read the dxf for records

        public Records()
        {
        }

        public Records(int capacity) : base(capacity)
        {
        }

        /// <summary>
        /// Maps a two-byte code to the value kind Read2000Binary reads, keyed mostly on code / 10:
        /// 2 string, 3 double, 4 Int16, 5 Int32, 6 Int64, 7 and 9 length-prefixed binary, 8
        /// one-byte bool, 0 no value. Examples: 10 gives 1, so 3; 310 gives 31 but is singled out
        /// as 9; 1004 gives 100 and yields 7; 1070 reaches default and yields 4.
        /// </summary>
        internal static int Checkcode2000(int code)
        {
            int retval;
            switch (code / 10)
            {
                case 0: // ((this.code >= 0) && (this.code < 10))
                case 10:
                case 30:
                case 31:
                case 32:
                case 33:
                case 34:
                case 35:
                case 36:
                case 39:
                case 41:
                case 43:
                case 47:
                case 100:
                    if (code == 1004)
                        retval = 7;
                    else if (code == 310)
                        retval = 9;
                    else
                        retval = 2;
                    break;

                case 16:
                    retval = 6;
                    break;

                case 1:
                case 2:
                case 3: // ((this.code >= 30) && (this.code < 40))
                case 4: // ((this.code >= 40) && (this.code < 50))
                case 5: // ((this.code >= 50) && (this.code < 60))
                case 11: // ((this.code >= 110) && (this.code < 150))
                case 12: // ((this.code >= 110) && (this.code < 150))
                case 13: // ((this.code >= 110) && (this.code < 150))
                case 14: // ((this.code >= 110) && (this.code < 150))
                case 21: // ((this.code >= 210) && (this.code < 240))
                case 22: // ((this.code >= 210) && (this.code < 240))
                case 23: // ((this.code >= 210) && (this.code < 240))
                case 46:
                case 101: 
                case 102: 
                case 103: 
                case 104: 
                case 105:
                    retval = 3;
                    break;

                case 6: // ((this.code >= 60) && (this.code < 70))
                case 7:
                case 17:
                case 27:
                case 28:
                case 37:
                case 38:
                case 40:
                case 106:
                    retval = 4;
                    break;

                case 9: // ((this.code >= 90) && (this.code < 100))
                case 42:
                case 44:
                case 45:
                    retval = 5;
                    break;

                case 29: // ((this.code >= 290) && (this.code < 300))
                    retval = 8;
                    break;

                default:
                    if (code == 1070)
                        retval = 4;
                    else if (code == 1071)
                        retval = 5;
                    else
                        retval = 0;
                    break;
            }
            return retval;
        }

        /// <summary>
        /// Same mapping for one-byte codes: 2 string, 3 double, 4 Int16, 5 Int32, and 6 for code
        /// 255, which Read12Binary hands to Read12Xprops. For example 40 gives 4, so 3; 70 gives 7,
        /// so 4.
        /// </summary>
        internal static int Checkcode12(byte code)
        {
            int retval;
            switch (code / 10)
            {
                case 0:
                case 10:
                    retval = 2;
                    break;

                case 1:
                case 2:
                case 3:
                case 4:
                case 5:
                case 11:
                case 12:
                case 13:
                case 14:
                case 21:
                case 22:
                case 23:
                    retval = 3;
                    break;

                case 6:
                case 7:
                case 17:
                    retval = 4;
                    break;

                case 9:
                    retval = 5;
                    break;

                default:
                    if (code == 255)
                        retval = 6;
                    else
                        retval = 0;
                    break;
            }
            return retval;
        }

        /// <summary>
        /// Reads bytes up to and including a zero terminator, decodes them as UTF-8 and drops the
        /// terminator; a leading zero byte gives an empty string. Without a terminator ReadByte
        /// throws EndOfStreamException at the end of the stream.
        /// </summary>
        internal static string ReadString(BinaryReader reader)
        {
            byte b;
            ByteArray mList = new ByteArray();
            do
            {
                b = reader.ReadByte();
                mList.Add(b);
            } while (b != 0);
            return mList.ToEncodedString(System.Text.Encoding.UTF8).TrimEnd('\0');
        }

        internal static string ReadDouble(BinaryReader reader)
        {
            return reader.ReadDouble().ToString(MiviTro.Serialize.Activator.GetNumberFormat());
        }

        internal static string ReadInt16(BinaryReader reader)
        {
            return reader.ReadInt16().ToString();
        }

        internal static string ReadInt64(BinaryReader reader)
        {
            return reader.ReadInt64().ToString();
        }

        internal static string ReadInt32(BinaryReader reader)
        {
            return reader.ReadInt32().ToString();
        }

        /// <summary>
        /// Skips through the next zero byte, consuming it.
        /// </summary>
        internal static void JumpValue(BinaryReader reader)
        {
            byte c = 1;
            while (c != 0)
                c = reader.ReadByte();
        }

        /// <summary>
        /// Skips zero bytes and also consumes the first non-zero byte after them.
        /// </summary>
        internal static void JumpValue0(BinaryReader reader)
        {
            byte c = 0;
            while (c == 0)
                c = reader.ReadByte();
        }

        /// <summary>
        /// Reads a one-byte length n, then n bytes, returned as uppercase hex with two digits per
        /// byte. Each insert lands at i * 2, the current end of the text, so it appends: length 2
        /// with bytes 0x0A and 0xFF gives 0AFF, and length 0 gives an empty string.
        /// </summary>
        internal static string ReadBinData(BinaryReader reader)
        {
            int i;
            byte c;
            string retval, s;
            retval = (new string(' ', 0));
            c = reader.ReadByte();
            s = " ";
            for (i = 0; i <= (c - 1); i++)
            {
                s = Conversion.Hex(reader.ReadByte());
                if (s.Length == 2)
                    retval = retval.Insert(i * 2, s);
                else
                    retval = retval.Insert(i * 2, "0" + s);
            }
            return retval;
        }

        /// <summary>
        /// Reads one extended-data item: an Int16 code, then a value chosen by code / 10. 1000-1009
        /// are strings except binary 1004; 1010-1059 are doubles; 1060-1069 and 1070 are Int16;
        /// 1071 is Int32; any other code reads no value.
        /// </summary>
        internal static Recordbin Read12Xprops(BinaryReader reader)
        {
            short code;
            int t;
            Recordbin retval = new Recordbin();
            code = reader.ReadInt16();
            t = code / 10;
            if (t == 100)
            {
                if (code == 1004)
                {
                    retval.ValueStr = ReadBinData(reader);
                }
                else
                {
                    retval.ValueStr = ReadString(reader);
                }
            }
            else if ((t >= 101) && (t < 106))
            {
                // Codes 1011-1013 carry three doubles, each after the first preceded by a byte and
                // an Int16; only the first is stored and the rest are consumed to keep the stream
                // aligned.
                if ((code == 1013) || (code == 1012) || (code == 1011))
                {
                    retval.ValueStr = ReadDouble(reader);
                    reader.ReadByte();
                    reader.ReadInt16();
                    ReadDouble(reader);// * # 1012
                    reader.ReadByte();
                    reader.ReadInt16();
                    ReadDouble(reader);// * # 1013
                }
                else
                {
                    retval.ValueStr = ReadDouble(reader);
                }
            }
            else if (((t == 106)) || (code == 1070))
            {
                retval.ValueStr = ReadInt16(reader);
            }
            else if (code == 1071)
            {
                retval.ValueStr = ReadInt32(reader);
            }
            retval.CodeStr = code;
            return retval;
        }

        /// <summary>
        /// Writes the list as code and value line pairs to a file at a fixed path, the layout
        /// LoadRecords builds in memory.
        /// </summary>
        internal static void DebugPrintBinaryFile(Records rec)
        {
            Recordbin r;
            FileStream f;
            TextWriter tw;
            r = new Recordbin();
            f = System.IO.File.Create(@"c:\testrecords.dxf");
            tw = new StreamWriter(f);
            tw.Flush();
            foreach (Recordbin r_loopVariable in rec)
            {
                r = r_loopVariable;
                tw.WriteLine(r.CodeStr.ToString());
                tw.WriteLine(r.ValueStr);
            }
            tw.Flush();
            f.Close();
        }

        /// <summary>
        /// The first value is read under code 0 with the kind derived from startcode, so the caller
        /// must already have consumed the first code. Each pass reads a value for the current kind,
        /// then the next code and its kind.
        /// </summary>
        internal static void Read2000Binary(BinaryReader reader, Records ret, int startcode)
        {
            short code;
            int type;
            string tstr;
            string tval;
            code = 0;
            type = Checkcode2000(startcode);
            tstr = "";
            tval = "";
            while (reader.BaseStream.Position < reader.BaseStream.Length)
            {
                // Exceptions from a read are swallowed and the loop condition on the stream
                // position decides whether to continue.
                try
                {
                    // Kind 0 matches no case, so no value is consumed and the next two bytes are
                    // read as the following code.
                    switch (type)
                    {
                        case 1:  //string(too long)
                            JumpValue(reader);
                            break;

                        case 2: // string
                            tstr = ReadString(reader);
                            ret.AddItem(new Recordbin(code, tstr));
                            break;

                        case 3: // double
                            ret.AddItem(new Recordbin(code, ReadDouble(reader)));
                            break;

                        case 4: // int16
                            ret.AddItem(new Recordbin(code, ReadInt16(reader)));
                            break;

                        case 5: // int32
                            tval = ReadInt32(reader).ToString();
                            ret.AddItem(new Recordbin(code, tval));
                            break;

                        case 6: //int64
                            tval = ReadInt64(reader).ToString();
                            ret.AddItem(new Recordbin(code, tval));
                            break;

                        case 7: // binary string
                            ret.AddItem(new Recordbin(code, ReadBinData(reader)));
                            break;

                        case 8: // bool
                            ret.AddItem(new Recordbin(code, reader.ReadByte().ToString()));
                            break;

                        case 9: // binary string
                            tstr = ReadBinData(reader);
                            ret.AddItem(new Recordbin(code, tstr));
                            break;
                    }
                    code = reader.ReadInt16();
                    type = Checkcode2000(code);
                    
                    // Once the string THUMBNAILIMAGE is read, the record before it is overwritten
                    // with EOF; this break sits outside the switch, so it ends the while loop.
                    if (tstr == "THUMBNAILIMAGE")
                    {
                        ret[ret.Count - 2].ValueStr = "EOF";
                        break;
                    }
                }
                catch
                {
                }
            }
        }

        internal static void Read12Binary(BinaryReader reader, Records ret)
        {
            byte code;
            int type;
            code = 0;
            type = Checkcode12(code);
            
            // Steps back one byte: of the two bytes LoadRecords read after the header, the first
            // serves as the one-byte code 0 implied by the starting kind, and the string value
            // begins at the second.
            reader.BaseStream.Seek(reader.BaseStream.Position - 1, SeekOrigin.Begin);
            while (reader.BaseStream.Position < reader.BaseStream.Length)
            {
                switch (type)
                {
                    case 1:  //string(too long)
                        JumpValue(reader);
                        break;

                    case 2: // string
                        ret.AddItem(new Recordbin((short)code, ReadString(reader)));
                        break;

                    case 3: // double
                        ret.AddItem(new Recordbin((short)code, ReadDouble(reader)));
                        break;

                    case 4: // int16
                        ret.AddItem(new Recordbin((short)code, ReadInt16(reader)));
                        break;

                    case 5: // int32
                        ret.AddItem(new Recordbin((short)code, ReadInt32(reader)));
                        break;

                    // Read12Xprops reads its own Int16 code and value and returns a complete
                    // record.
                    case 6: // xdata
                        ret.AddItem(Read12Xprops(reader));
                        break;
                }

                // A failed code read is swallowed; the loop condition then decides whether reading
                // continues.
                try
                {
                    code = reader.ReadByte();
                    type = Checkcode12(code);
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// The Int16 after the 22 skipped bytes is 0 only when both bytes are zero, which selects
        /// the two-byte-code reader; any other value selects the one-byte-code reader.
        /// </summary>
        public StreamReader LoadRecords(string cFilename)
        {
            System.IO.FileStream infile;
            Records mainlist = new Records(2048);
            Recordbin r;
            infile = System.IO.File.OpenRead(cFilename);
            BinaryReader reader = new System.IO.BinaryReader(infile);
            reader.ReadBytes(22);
            int seqence = reader.ReadInt16();
            if (seqence == 0)
                Read2000Binary(reader, mainlist, seqence);
            else
                Read12Binary(reader, mainlist);
            // Records are written as code and value line pairs, the layout DxfRecord.ReadRecord
            // parses. AutoFlush pushes each line into the memory stream, so seeking to 0 lets the
            // returned reader start at the first code; the writer is not disposed, leaving the
            // stream open.
            MemoryStream stream = new MemoryStream();
            StreamWriter writer = new StreamWriter(stream);
            writer.AutoFlush = true;
            foreach (Recordbin r_loopVariable in mainlist)
            {
                r = r_loopVariable;
                writer.WriteLine(r.CodeStr.ToString());
                writer.WriteLine(r.ValueStr);
            }
            stream.Flush();
            writer.BaseStream.Flush();
            infile.Close();
            writer.BaseStream.Seek(0, 0);
            return new StreamReader(stream);
        }
    }
}

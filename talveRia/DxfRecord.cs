/*
 * Reads text DXF as pairs of lines, a group-code line followed by a value line, and holds one such
 * pair as a COM-visible record. ReadRecord fills a caller-supplied record in place, and
 * FindNextSection calls it repeatedly to skip forward to the next SECTION marker and report its
 * name. Every line goes through ReadLine, which advances a per-thread line counter.
 */
using System;
using System.Linq;
using MiviTro.Professional.vdObjects;
using System.IO;
using System.Runtime.InteropServices;

namespace talveRia
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IDxfRecord))]
    [Guid("15AFBD9F-FB89-439a-AA1B-574AEB2CB156")]
    public class DxfRecord : IDxfRecord
    {
        short mCodeStr;
        string mValueStr;

        /// <summary>
        /// Counts lines consumed by ReadLine; being thread-static, each thread keeps its own count,
        /// and nothing here resets it.
        /// </summary>
        [ThreadStatic()]
        internal static uint linepos = 0;

        public short CodeStr
        {
            get { return mCodeStr; }
        }

        public string ValueStr
        {
            get { return mValueStr; }
        }

        internal DxfRecord()
        {
            mCodeStr = 0;
            mValueStr = "";
        }

        internal DxfRecord(DxfRecord rec)
        {
            this.mCodeStr = rec.mCodeStr;
            this.mValueStr = rec.mValueStr;
        }

        internal DxfRecord(short Code, String Value)
        {
            mCodeStr = Code;
            mValueStr = Value;
        }

        internal static string ReadLine(StreamReader file)
        {
            string s = file.ReadLine();
            linepos++;
            return s;
        }

        internal static void ReadRecord(StreamReader file, DxfRecord rec)
        {
            string r1, r2;
            r1 = ReadLine(file);
            // A missing code line means end of stream, so the record becomes code 0 with value
            // EOF, the pair FindNextSection treats as end of file.
            if (r1 == null)
            {
                rec.mCodeStr = 0;
                rec.mValueStr = "EOF";
                return;
            }

            r1 = r1.Trim();

            // Only the text before the first inner space is parsed, so a code line "10 x" yields
            // 10; if parsing fails, TryParse leaves the code at 0.
            if (r1.Contains(" "))
                r1 = r1.Substring(0, r1.IndexOf(' '));

            short.TryParse(r1, out rec.mCodeStr);
            // The value line is kept untrimmed and is null when the stream ends right after the
            // code line.
            rec.mValueStr = ReadLine(file);
        }

        /// <summary>
        /// Reads the file until it locates a next section
        /// </summary>
        internal static Section FindNextSection(StreamReader file)
        {
            DxfRecord temp = new DxfRecord();
            while (!file.EndOfStream)
            {
                ReadRecord(file, temp);
                if (temp.CodeStr == 0 && temp.ValueStr == "SECTION")
                {
                    // The record after SECTION carries the section name; only its value is
                    // compared, and the stream is left just past it.
                    ReadRecord(file, temp);
                    switch (temp.ValueStr)
                    {
                        case "HEADER":
                            return Section.Header;
                        case "TABLES":
                            return Section.Tables;
                        case "BLOCKS":
                            return Section.Blocks;
                        case "ENTITIES":
                            return Section.Entities;
                        case "OBJECTS":
                            return Section.Objects;
                        case "ACDSDATA":
                            return Section.ACDSDATA;
                        default:
                            return Section.Unknown;
                    }
                }
                else
                {
                    if (temp.CodeStr == 0 && temp.ValueStr == "EOF")
                    {
                        return Section.EndOfFile;
                    }
                }
            }
            return Section.EndOfFile;
        }
    }
}

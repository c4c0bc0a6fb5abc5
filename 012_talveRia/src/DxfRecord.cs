/*
 * Reads text DXF as pairs of lines, a group code line then a value line, into reusable DxfRecord
 * objects. FindNextSection scans forward to the next 0/SECTION pair and reports which section
 * starts. DxfRecords wraps a list of these records for COM callers. Every line goes through
 * ReadLine, which also serves Recordbin and bumps a per-thread line counter.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;

namespace talveRia
{


	[ComVisible(true),ClassInterface(ClassInterfaceType.None),ComDefaultInterface(typeof(IDxfRecords))]
	[GuidAttribute("C0BC799B-3FCE-4712-B633-4871C3E82C58")]		
	public class DxfRecords : IDxfRecords
	{ 
		/// <summary>
		/// Replaced by the constructor argument, which may be null; Count then reports 0 and the
		/// indexer returns null.
		/// </summary>
		vdArray<DxfRecord> mList = new vdArray<DxfRecord>();

		internal DxfRecords(vdArray<DxfRecord> list)
		{
			mList = list;
		}

		public int Count
		{
			get
			{
				if (mList == null) return 0;
				return mList.Count;
			}
		}

		public IDxfRecord this[int index]
		{
			get
			{
				if (mList == null) return null;
				return mList[index];
			}
		}
	}


	[ComVisible(true),ClassInterface(ClassInterfaceType.None),ComDefaultInterface(typeof(IDxfRecord))]
	[GuidAttribute("15AFBD9F-FB89-439a-AA1B-574AEB2CB156")]		
	public class DxfRecord : IDxfRecord
    {
        /// <summary>
        /// ThreadStatic, so each thread counts its own lines; nothing here resets it, so it keeps
        /// counting across files read on the same thread.
        /// </summary>
        [System.ThreadStatic()]
        internal static uint linepos=0;
        short mCodeStr;
        string mValueStr;

		public short CodeStr { get { return mCodeStr;} }

		public string ValueStr { get { return mValueStr;} }
		
        internal DxfRecord()
        {
            mCodeStr = 0;
            mValueStr = "";
        }

        // Copy constructor
        internal DxfRecord(DxfRecord rec)
        {
            mCodeStr = rec.mCodeStr;
            mValueStr = rec.mValueStr;
        }

        // Read a line from file, advance line counter
        internal static String ReadLine(System.IO.StreamReader file)
        {
            String ret = file.ReadLine();
            linepos++;
            return ret;
        }

        /// <summary>
        /// Read a record from the input file.
        /// The format of a record consists of two lines, first a group code (integer),
        /// then a simple string.
        /// The given record is filled in.
        /// </summary>
        internal static void ReadRecord(System.IO.StreamReader file, DxfRecord rec)
        {
            string linebuf = ReadLine(file);

            // A null line means the stream is exhausted; the record becomes code 0 with value EOF,
            // the same pair FindNextSection stops on.
            if (linebuf == null)
            {
                rec.mCodeStr = 0;
                rec.mValueStr = "EOF";
                return;
            }
            // Only the text before the first space is parsed, so "  8 junk" yields code 8; if
            // parsing fails, TryParse leaves the code at 0.
            linebuf = linebuf.Trim();
            if (linebuf.Contains(" "))
                linebuf = linebuf.Substring(0, linebuf.IndexOf(' '));
            short.TryParse(linebuf, out rec.mCodeStr);
            // The value line is stored untrimmed and is null if the file ends right after a code
            // line.
            rec.mValueStr = ReadLine(file);
        }


		/// <summary>
		/// Locate the next record with a start code of 0 with "SECTION" inside it
		/// [0 SECTION]
		/// [2 section name]
		/// </summary>
        internal static Section FindNextSection(System.IO.StreamReader file)
        {
            DxfRecord hrec = new DxfRecord();

            while (!file.EndOfStream)
            {
                ReadRecord(file, hrec);
                if (hrec.CodeStr == 0 && hrec.ValueStr == "SECTION")
                {
                    // The record after 0/SECTION carries the section name and only its value is
                    // matched: 0 SECTION then 2 ENTITIES returns Section.Entities, and any
                    // unlisted name returns Unknown.
                    ReadRecord(file, hrec);
                    switch (hrec.ValueStr)
                    {
                        case "HEADER": return Section.Header;
                        case "TABLES": return Section.Tables;
                        case "BLOCKS": return Section.Blocks;
                        case "ENTITIES": return Section.Entities;
                        case "OBJECTS": return Section.Objects;
                        case "ACDSDATA": return Section.ACDSDATA;
                        default: return Section.Unknown;
                    }
                }
                if (hrec.CodeStr == 0 && hrec.ValueStr == "EOF")
                    return Section.EndOfFile;
            }

            // Running out of stream without a 0/EOF record is treated the same as EOF.
            return Section.EndOfFile;
        }
    }
}

/*
 * Turns a binary drawing file into the code/value text lines the line-based reader expects.
 * LoadRecords skips a 22-byte header and reads the first Int16: 0 selects Read2000Binary with
 * 16-bit group codes, anything else Read12Binary with one-byte codes. Each decoder classifies a
 * code with its Checkcode method, reads the value with the matching helper and appends a Recordbin
 * whose value is already text. LoadRecords then writes the records as line pairs into a memory
 * stream and returns a reader at its start.
 */
using System;
using System.IO;

using MiviTro.Generics;
using MiviTro.Geometry;
using System.Text;

namespace talveRia
{


    internal class Records : vdArray<Recordbin>
    {

        public Records() { }

        public Records(int capacity) : base(capacity) { }

        /// <summary>
        /// Maps a 16-bit code, mostly by code / 10, to the kind Read2000Binary switches on: 2
        /// string, 3 double, 4 Int16, 5 Int32, 6 Int64 (160-169), 7 and 9 length-prefixed binary
        /// (1004, 310), 8 one byte (290-299), 0 no value. Code 10 gives 1 and returns 3; 1070 falls
        /// out of the switch and returns 4.
        /// </summary>
        internal static int Checkcode2000(int code)
        {
            int type = code / 10;
            if (type == 16)
                return 6;

            switch (type)
            {
                case 0:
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
                    if ((code == 1004))
                    {
                        return 7;
                    }
                    else if ((code == 310))
                    {
                        return 9;
                    }
                    return 2;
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
                case 46:
                case 101:
                case 102:
                case 103:
                case 104:
                case 105:
                    return 3;
                case 6:
                case 7:
                case 17:
                case 27:
                case 28:
                case 37:
                case 38:
                case 40:
                case 106:
                    return 4;
                case 9:
                case 42:
                case 44:
                case 45:
                    return 5;
                case 29:
                    return 8;
            }
            if (code == 1070)
                return 4;
            if (code == 1071)
                return 5;
            if (code == 100)
                return 1;
            return 0;
        }

        /// <summary>
        /// One-byte counterpart: 0-9 and 100-109 strings, 10-59, 110-149 and 210-239 doubles, 60-79
        /// and 170-179 Int16, 90-99 Int32, and 255 marks an extended-data record decoded by
        /// Read12Xprops.
        /// </summary>
        internal static int Checkcode12(byte code)
        {
            switch (code / 10)
            {
                case 0:
                case 10:
                case 100:
                    return 2;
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
                    return 3;
                case 6:
                case 7:
                case 17:
                    return 4;
                case 9:
                    return 5;
            }
            if (code == 255)
                return 6;
            if (code == 100)
                return 1;

            return 0;
        }

        /// <summary>
        /// Consumes bytes through the terminating zero, decodes them as UTF-8 and drops the
        /// trailing NUL; an empty string is a single zero byte.
        /// </summary>
        internal static String ReadString(BinaryReader reader)
        {

            ByteArray bytes = new ByteArray();
            byte c;

            do
            {
                c = reader.ReadByte();
                bytes.Add(c);
            } while (c != 0);

            return bytes.ToEncodedString(Encoding.UTF8).TrimEnd('\0');
        }

        /// <summary>
        /// Uses the library's number format rather than the current culture, so the decimal
        /// separator does not depend on the machine.
        /// </summary>
        internal static String ReadDouble(BinaryReader reader)
        {
            return reader.ReadDouble().ToString(MiviTro.Serialize.Activator.GetNumberFormat());
        }


        internal static String ReadInt16(BinaryReader reader)
        {
            return reader.ReadInt16().ToString();
        }

        internal static String ReadInt64(BinaryReader reader)
        {
            return reader.ReadInt64().ToString();
        }
    
        internal static String ReadInt32(BinaryReader reader)
        {
            return reader.ReadInt32().ToString();
        }

        /// <summary>
        /// Skips a string value by reading through the next zero byte inclusive.
        /// </summary>
        internal static void JumpValue(BinaryReader reader)
        {
            byte c = 1;
            while (c != 0)
            {
                c = reader.ReadByte();
            }
        }
        internal static void JumpValue0(BinaryReader reader)
        {
            byte c = 0;
            while (c == 0)
            {
                c = reader.ReadByte();
            }
        }


		/// <summary>
		/// Reads a one-byte length, so at most 255 bytes, and renders each byte as two uppercase
		/// hex digits: length 2 with bytes 0x0A, 0xFF gives 0AFF. Each Insert at j*2 lands at the
		/// current end, so it appends.
		/// </summary>
		internal static String ReadBinData(BinaryReader reader)
        {
	        byte intb_length = reader.ReadByte();
            string s = new string(' ', 0);
            String valhex=" ";
	        for (int j = 0; j <= intb_length - 1; j++)
	        {
		        valhex=reader.ReadByte().ToString("X");
		        if (valhex.Length ==2)
                    s=s.Insert(j*2,valhex);
		        else
                    s=s.Insert(j*2,"0"+valhex);
	        }
            return s;
        }


        /// <summary>
        /// Decodes one extended-data record after the 255 marker: its own 16-bit code, then a value
        /// by range. 1000-1009 are strings except binary 1004, 1010-1059 doubles, 1060-1069 and
        /// 1070 Int16, 1071 Int32; any other code gets an empty value and no value bytes are read.
        /// </summary>
        internal static Recordbin Read12Xprops(BinaryReader reader)
        {
            int code = reader.ReadInt16();
            int type =code / 10;
            Recordbin rec = new Recordbin();


            if (type == 100)            //100 type
            {
                if (code == 1004)
                {
                    rec.ValueStr= ReadBinData(reader);
                }
                else
                {
                    rec.ValueStr= ReadString(reader);
                }

            }
            else if (type >= 101 && type < 106)      //101 type
            {
                // Codes 1011-1013 carry three coordinates; only the first is kept, and the other
                // two, each preceded by a byte and an Int16, are read and dropped to stay aligned.
                if (code == (1000 + 13) || code == (1000 + 12) || code == (1000 + 11))
                {
                    rec.ValueStr = ReadDouble(reader);
                    reader.ReadByte();
                    reader.ReadInt16();
                    ReadDouble(reader);
                    reader.ReadByte();
                    reader.ReadInt16();
                    ReadDouble(reader);
                }
                else
                {
                    rec.ValueStr = ReadDouble(reader);
                }
            }
            else if (type == 106 || code == 1070)      //106 -> Int16
            {
                rec.ValueStr= ReadInt16(reader);
            }
            else if (code == 1071)      //1071 -> Int32
            {
                rec.ValueStr= ReadInt32(reader);
            }
        
        
            rec.CodeStr=code;
            return rec;
        }
        
        /// <summary>
        /// Writes each record as a code line and a value line to the fixed path below, the same
        /// layout LoadRecords builds in memory.
        /// </summary>
        internal static void DebugPrintBinaryFile(Records rec)
        {
            Recordbin recc = new Recordbin();
            FileStream file = System.IO.File.Create("c:\\testrecords.dxf");
            TextWriter tw = new StreamWriter(file);
            tw.Flush();
	        foreach (Recordbin re1 in rec)
	        {
		        tw.WriteLine(re1.CodeStr.ToString());
		        tw.WriteLine(re1.ValueStr);
	        }
	        tw.Flush(); file.Close();
        }

        /// <summary>
        /// startcode was already consumed by LoadRecords and is 0 on this path, so the first value
        /// is read as a string under code 0.
        /// </summary>
        internal static void Read2000Binary(BinaryReader reader, Records ret,int startcode)
        {
            short code = 0;
            int type =Checkcode2000(startcode);
            String sstr="";
            String sInt="";
            while (reader.BaseStream.Position <reader.BaseStream.Length)
            {
                try
                {
                    // Kind 0 has no case, so no value is read and the next code follows directly.
                    switch (type)
                    {
                        case 1:
                            JumpValue(reader);
                            break;
                        case 2:
                            sstr=ReadString(reader);
                            ret.AddItem( new Recordbin(code,sstr));
                            break;
                        case 3:
                            ret.AddItem( new Recordbin(code,ReadDouble(reader))); 
                            break;
                        case 4:
                            ret.AddItem( new Recordbin(code,ReadInt16(reader)));
		                    break;
                        case 5:
                            sInt = ReadInt32(reader).ToString();
                            ret.AddItem( new Recordbin(code,sInt));
                            break;
                        case 6:
                            sInt=ReadInt64(reader).ToString();
                            ret.AddItem( new Recordbin(code,sInt));
                            break;
                        case 7:
                            ret.AddItem( new Recordbin(code,ReadBinData(reader)));
		                    break;
                        case 8:
                            ret.AddItem( new Recordbin(code,reader.ReadByte().ToString()));
		                    break;
                        case 9:
                            sstr=ReadBinData(reader);
                            ret.AddItem(new Recordbin(code, sstr));
                            break;
                    }
                        // Each value is followed by the next record's 16-bit code, which decides
                        // how the next iteration reads.
                        code = reader.ReadInt16();
                        type = Checkcode2000(code);

                    // sstr holds the last string read, so this fires in the iteration that read
                    // THUMBNAILIMAGE: for 0 SECTION, 2 THUMBNAILIMAGE, the 0 SECTION record
                    // becomes 0 EOF, which stops FindNextSection, and decoding ends.
                    if (sstr=="THUMBNAILIMAGE")
                    {
		                ret[ret.Count-2].ValueStr="EOF";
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
             byte code = 0;
             // The first code is taken as 0, so the first value is read as a string.
             int type1 = Checkcode12(code);
             // LoadRecords read two bytes as its start code, but codes here are one byte; stepping
             // back one byte puts the stream at the start of the first value.
             reader.BaseStream.Seek(reader.BaseStream.Position - 1, System.IO.SeekOrigin.Begin);
             while (reader.BaseStream.Position < reader.BaseStream.Length)
             {
                 switch (type1)
                 {
                     case 1:
                         JumpValue(reader);
                         break;
                     case 2:
                         ret.AddItem(new Recordbin(code, ReadString(reader)));
                         break;
                     case 3:
                         ret.AddItem(new Recordbin(code, ReadDouble(reader)));
                         break;
                     case 4:
                         ret.AddItem(new Recordbin(code, ReadInt16(reader)));
                         break;
                     case 5:
                         ret.AddItem(new Recordbin(code, ReadInt32(reader)));
                         break;
                     case 6:
                         // The record returned carries the 16-bit extended code, not 255.
                         ret.AddItem(Read12Xprops(reader));
                         break;
                 }

                 try
                 {
                     // A failed read at the end is ignored; the loop then ends on the position
                     // test.
                     code = reader.ReadByte();               //read the code of the next record
                     type1 = Checkcode12(code);
                 }
                 catch 
                 {
                 }
             }
        }

        /// <summary>
        /// Records go into a new list, not this instance; the source file is closed before
        /// returning, and the returned reader owns the memory stream.
        /// </summary>
        public StreamReader LoadRecords(String cFilename)
        {
            System.IO.FileStream binfile;
            Records recs = new Records(2048);
            binfile = System.IO.File.OpenRead(cFilename);
            BinaryReader reader = new BinaryReader(binfile);
            reader.ReadBytes(22);               //Go after the comment
            int startcode = reader.ReadInt16();    //read first code
            if (startcode == 0)
                Read2000Binary(reader, recs,startcode);
            else
                Read12Binary(reader, recs);

            System.IO.MemoryStream mem = new System.IO.MemoryStream();
            System.IO.StreamWriter sw = new StreamWriter(mem);
            sw.AutoFlush = true;
            foreach (Recordbin re1 in recs)
            {
                sw.WriteLine(re1.CodeStr.ToString());
                sw.WriteLine(re1.ValueStr);
            }
            mem.Flush();
            sw.BaseStream.Flush();
            binfile.Close();
            // Rewinds so the caller starts at the first code line; AutoFlush has already pushed
            // every line into the stream.
            sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin);
            return new StreamReader(mem);
        }
    }

}

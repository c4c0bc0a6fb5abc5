/*
 * Holds one group code and its value text, as produced by the binary-to-text conversion in
 * Records.
 */
using System;

using System.IO;

using MiviTro.Generics;
using MiviTro.Geometry;


namespace talveRia
{

    internal class Recordbin
    {
        int mCodeStr;
        string mValueStr = "";

        public Recordbin() { }

        public Recordbin(short code, String value)
        {
            this.mCodeStr = code;
            this.mValueStr = value;
        }

        public int CodeStr
        {
            get
            {
                return mCodeStr;
            }
            set
            {
                this.mCodeStr = value;
            }
        }

        public string ValueStr
        {
            get
            {
                return mValueStr;
            }
            set
            {
                this.mValueStr = value;
            }
        }

        /// <summary>
        /// Reads a code line and a value line through DxfRecord.ReadLine, advancing its line
        /// counter twice; int.Parse throws on a non-numeric or null code line.
        /// </summary>
        internal static Recordbin ReadDXFRecord(StreamReader file)
        {
            Recordbin rec = new Recordbin();

            rec.CodeStr = int.Parse(talveRia.DxfRecord.ReadLine(file));
            rec.ValueStr = talveRia.DxfRecord.ReadLine(file);
            return rec;
        }
    }

}

/*
 * Reads one line at a time, classifies it by its first character, and splits its content into
 * ValueStr, which stays null for EOF, Empty and Unknown lines.
 */
using System;
using System.IO;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdCollections
{
    internal class RecordLin : Record
    {
        public override Record.StatusRead ReadRecord(StreamReader file)
        {
            ValueStr = null;
            if (file.EndOfStream)
            { mStatus = Record.StatusRead.EOF; return mStatus; }
            // Trimming first means leading blanks never hide the marker character.
            string record = file.ReadLine().Trim();
            if (record.Length == 0)
            { mStatus = Record.StatusRead.Empty; }
            else if (record.StartsWith(";"))
            {
                record = record.Substring(1).Trim();
                // A comment with no text after ';' leaves ValueStr null.
                if (record.Length > 0) ValueStr = new string[]{record};
                mStatus = Record.StatusRead.Comment;
            }
            else if (record.StartsWith("*"))
            {
                record = record.Substring(1);
                ValueStr = record.Split(',');
                mStatus = Record.StatusRead.NameInfo;
            }
            else if (record.StartsWith("A"))
            {
                mStatus = Record.StatusRead.Data;
                int index = record.IndexOf(',');
                // A data line without a comma yields Data with a null ValueStr.
                if (index == -1) return mStatus;
                record = record.Substring(index + 1);
                int seekPosition = 0;
                // Commas inside brackets become '#' so the bracket survives the split, e.g.
                // "A,1,[2,3],4" gives "1", "[2#3]", "4".
                index = record.IndexOf('[', seekPosition);
                while (index != -1)
                {
                    int index1 = record.IndexOf(']',index + 1);
                    if (index1 == -1) break;
                    // The extracted text runs past '[' up to and including ']', e.g. "2,3]".
                    string str = record.Substring(index + 1, index1 - index);
                    string newStr = str.Replace(',','#');
                    record = record.Replace(str, newStr);
                    seekPosition = index1 + 1;
                    index = record.IndexOf('[', seekPosition);
                }
                ValueStr = record.Split(',');
            }
            else 
            { mStatus = Record.StatusRead.Unknown; }
            if (ValueStr!= null && ValueStr.Length == 0) ValueStr = null;
            return mStatus;
        }

        public RecordLin()
            : base()
        { }
    }
}

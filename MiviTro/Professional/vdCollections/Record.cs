/*
 * Base record reader: ReadRecord classifies one input line into Status and fills ValueStr, and
 * this base version consumes nothing and reports Unknown.
 */
using System.IO;

namespace MiviTro.Professional.vdCollections
{
    internal class Record
    {
        public enum StatusRead
        {
            Empty,Comment,NameInfo,EOF,Data,Unknown
        }
        protected StatusRead mStatus;
        public StatusRead Status
        { get { return this.mStatus; } }
        public string[] ValueStr;

        public virtual StatusRead ReadRecord(StreamReader file)
        {
            ValueStr = null;
            return StatusRead.Unknown;
        }
    }
}

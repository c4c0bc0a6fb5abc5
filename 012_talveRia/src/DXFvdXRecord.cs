/*
 * Plain records with public fields: one holds a handle and a list of handle strings, the other a
 * dictionary's handle, owner handle, type, entry names, entry handles and records.
 */
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;



namespace talveRia
{
    public class vdXRecord
    {
        public string mHandle;
        public vdArray<string> m330handles = new vdArray<string>();
    }
    internal class vdDictionary
    {
        public string mHandle;
        public string mOwnerHandle;
        public DictionaryTypeEnum mType;
        public vdArray<string> mEntryname = new vdArray<string>();
        public vdArray<string> mEntryHandle = new vdArray<string>();
        public vdArray<DxfRecord> mRecords = new vdArray<DxfRecord>();

    }
}

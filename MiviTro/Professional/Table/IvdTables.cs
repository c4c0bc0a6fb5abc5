/*
 * Defines a COM-visible collection of tables addressed by table name or by position. Helpers reach
 * a record in one call from a table name and a record name.
 */
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.Table
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("B45CEB12-0018-4172-A20C-8119563CA1D5")
    ]
    public interface IvdTables
    {
        vdTable Add(string TableName);
        /// <summary>
        /// Both record helpers take the table name first and the record name second.
        /// </summary>
        vdTableRecord AddTableRecord(string TableName, string RecordName);
        vdTableRecord GetTableRecord(string TableName, string RecordName);
        bool Contains(string TableName);
        int Count { get; }
        vdTable Find(string TableName);
        vdTable this[int index] { get; }
        vdTable this[string TableName] { get; }
        void RemoveAll();
        bool RemoveItem(string TableName);
    }
}

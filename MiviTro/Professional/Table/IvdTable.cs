/*
 * Defines a named, COM-visible table of records with an active record, add and remove calls, and
 * lookup by name or by position.
 */
using System;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.Table
{
    [
   System.Runtime.InteropServices.ComVisibleAttribute(true),
   System.Runtime.InteropServices.GuidAttribute("6D03C3FF-007A-42d1-8E26-08E429DDF1E0")
   ]
    public interface IvdTable
    {
        string TableName { get; }
        vdTableRecord ActiveTable { get; set;}
        bool AddItem(vdTableRecord value);
        bool Contains(vdTableRecord item);
        bool Contains(string name);
        int Count { get; }
        vdTableRecord FindName(string name);
        /// <summary>
        /// There are two indexers, one by record name and one by position, and both are read-only.
        /// Through this interface, records are added only by AddItem.
        /// </summary>
        vdTableRecord this[string name] { get; }
        vdTableRecord this[int index] { get; }
        void RemoveAll();
        bool RemoveItem(vdTableRecord Object);
    }
}

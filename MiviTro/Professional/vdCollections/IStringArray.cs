/*
 * Defines a COM-visible, enumerable list of strings. It offers lookup with optional case, bulk
 * adds, capacity control, adding by splitting a string, and conversion to a plain array.
 */
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Collections;

namespace MiviTro.Professional.vdCollections
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("B94385BD-6A7A-4A50-A2BE-A9A3E8D5A7DF")
    ]
    public interface IStringArray: IEnumerable
    {
        void AddItem(string value);
        void AddRange(StringArray c);
        /// <summary>
        /// This overload takes flags to skip values already present and to compare them without
        /// case.
        /// </summary>
        void AddRange(StringArray c, bool ignoreDublicateValues, bool ignoreCase);
        bool Contains(string value, bool ignoreCase);
        int Count { get;}
        void RemoveAll();

        string this[int index] { get; set;}
        string ToString();
        string[] ToStringArray();
        void EnsureCapacity(int capacity);
        void AddSplit(string value, string splitstr);
    }
}

using System;
using MiviTro.Serialize;
using System.Xml.Serialization;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    /// <summary>
    /// An ordered list of ints; duplicates are allowed, unlike IInt32UniqueArray.
    /// </summary>
    [Guid("2F4D1302-9EAD-4ecf-9A2C-1F8E9DB567A8")]
    [ComVisible(true)]
    public interface IInt32Array :System.Collections.IEnumerable 
    {
		/// <summary>
		/// Summary for Add
		/// </summary>
		/// <param name="value">value</param>
		void AddItem(int value);
		void AddRange(Int32Array c);
		/// <summary>
		/// Contains is a value search over the list.
		/// </summary>
		bool Contains(int value);
		int Count { get; }
		void RemoveAll();
		void Reverse();
		int this[int index] {get;set;}
		
		/// <summary>
		/// Return a string of the object
		/// </summary>
		/// <returns></returns>
		string ToString();
    }
}

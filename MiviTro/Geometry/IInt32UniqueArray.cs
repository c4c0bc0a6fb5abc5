using System;
using MiviTro.Serialize;
using System.Xml.Serialization;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    /// <summary>
    /// A list of distinct ints; adding a value that is already present returns its existing index.
    /// </summary>
    [Guid("3663B390-9583-463F-AE44-BF2457BAFB28")]
    [ComVisible(true)]
    public interface IInt32UniqueArray :System.Collections.IEnumerable 
    {
		/// <summary>
		/// Add a copy of the element <paramref name="value"/> as last item of the integer array unique
		/// </summary>
		/// <param name="value">integer value</param>
		/// <returns>The index position of the added or founded integer
		/// <list type="bullet">
		///		<item>
		///			<description>positive number if operation is Successed</description>
		///		</item>
		///		<item>
		///			<description>-1 if the limit was reached</description>
		///		</item>
		/// </list></returns>
		int AddItem(int value);
		/// <summary>
		/// FindValue returns the index of the value.
		/// </summary>
		int FindValue(int value);

		int Count { get; }
		void RemoveAll();
		/// <summary>
		/// The indexer is read-only so that uniqueness cannot be broken by assigning a duplicate.
		/// </summary>
		int this[int index] {get;}
		
		/// <summary>
		/// Return a string of the object
		/// </summary>
		/// <returns></returns>
		string ToString();
    }
}

using System;
using System.Collections.Generic;
using MiviTro.Serialize;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    /// <summary>
    /// An ordered list of doubles, used as dash lengths, weights and knots.
    /// </summary>
    [Guid("FE5F50E1-F8DB-471e-BFAB-D75E0FEAE69C")]
    [ComVisible(true)]
    public interface IDoubleArray :System.Collections.IEnumerable 
    {
		/// <summary>
		/// Add a copy of the element <param name="value">value</param> as last item of the double array
		/// </summary>
		/// <param name="value">value</param>
		void Add(double value);
		void AddRange(DoubleArray c);
		/// <summary>
		/// ChangeOrder finds the element by value, so with duplicate values it acts on one match.
		/// </summary>
		void ChangeOrder(double Object, bool ToBack);
		int Count { get; }

		/// <summary>
		/// Insert the element <param name="Object">value</param> at the specified index
		/// </summary>
		/// <param name="index">index</param>
		/// <param name="Object">object</param>
		void InsertAt(int index, double Object);
		void RemoveAll();
		void RemoveAt(int index);
		bool RemoveItem(double Object);
		void Reverse();
		/// <summary>
		/// shortAscending sorts the values in increasing order in place.
		/// </summary>
		void shortAscending();
		double this[int index] {get;set;}
		
		/// <summary>
		/// Return a string of the object
		/// </summary>
		/// <returns></returns>
		string ToString();
    }
}

using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Render;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace MiviTro.DrawElements
{
    /// <summary>
    /// One hatch pattern line: angle, origin, offset between repeats and a dash sequence.
    /// </summary>
    [Guid("314CBC7A-62DE-4747-9F42-342AA9F938B9")]
    [ComVisible(true)]
    public interface IgrPatternLine
    {
		/**Angle*/
		double Angle{get;set;}
		/**Origin*/
		gPoint Origin{get;set;}
		/**Offset*/
		gPoint Offset{get;set;}
		/**Dashes*/
		DoubleArray Dashes{get;}

		/// <summary>
		/// Tranform the object according to the specified scale and rotation
		/// </summary>
		/// <param name="rotation">rotation angle</param>
		/// <param name="scale">scale</param>
		void Transform(double rotation, double scale);

		/// <summary>
		/// Construct the object from xml serialization
		/// </summary>
		/// <param name="str">xml string</param>
		void FromString(System.String str);
		/// <summary>
		/// Summary for ToString
		/// </summary>
		string ToString();
    }
    /// <summary>
    /// A pattern is an ordered collection of lines; the order matters only for the order changes
    /// below.
    /// </summary>
    [Guid("326057F4-EF8A-4ACC-AB55-278EE3CF0241")]
    [ComVisible(true)]
    public interface IgrPatternLines :System.Collections.IEnumerable
    {

		/// <summary>
		/// Tranform to the specified angle and scale the collection of objects
		/// </summary>
		/// <param name="angle">angle</param>
		/// <param name="scale">scale</param>
		void Transform(double angle, double scale);

		/// <summary>
		/// This applies a general matrix, unlike the angle and scale overload above.
		/// </summary>
		void Transform(MiviTro.Geometry.Matrix mat);

		/// <summary>
		/// Add a copy of the element<paramref name="value"/> as last item of the gPatternLine array
		/// </summary>
		/// <param name="value">object</param>
		void AddItem(grPatternLine value);
		/// <summary>
		/// AddRange appends the elements of c in order.
		/// </summary>
		void AddRange(grPatternLines c);
		/// <summary>
		/// Change the draw order of an object
		/// </summary>
		/// <param name="Object">the object that is going to change draw order</param>
		/// <param name="ToBack">
		///		<para>If True the object is placed to back so is bottom level.</para>
		///		<para>If False the object is placed to front so is top level.</para>
		///	</param>
		void ChangeOrder(grPatternLine Object, bool ToBack);
		/// <summary>
		/// Summary for Count
		/// </summary>
		int Count	{get;}

		/// <summary>
		/// Insert the element <paramref name="Object"/> at the specified index
		/// </summary>
		/// <param name="index">index</param>
		/// <param name="Object">entity to insert</param>
		void InsertAt(int index, grPatternLine Object);
		/// <summary>
		/// RemoveItem reports whether the object was found, while RemoveAt takes a position.
		/// </summary>
		void RemoveAll();
		void RemoveAt(int index);
		bool RemoveItem(grPatternLine Object);
		void Reverse();
		grPatternLine this[int index] {get;set;}
    }
}

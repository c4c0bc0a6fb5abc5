using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using System.Collections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional;
using MiviTro.Generics;
using MiviTro.Render;
using Microsoft.Win32;

namespace MiviTro.Professional.vdFigures
{
	#region IMultiLineJoint Interface

	/// <summary>
	/// Interface implementation for COM support.
	/// </summary>
	[GuidAttribute("CE42BE81-9178-4bb4-A321-B6182711D41F")]
	[ComVisible(true)]
	public interface IMultiLineJoint
	{

		/// <summary>
		/// Gets or sets the joint array. Containing the size of the corresponding offset lines.
		/// </summary>
		DoubleArray Joints{get;set;}

		/// <summary>
		/// Gets or sets the offset of this joint.
		/// </summary>
		double Offset{get;set;}

		/// <summary>
		/// Gets or sets the vertex that define this joint.
		/// </summary>
		Vertex VertexPoint{get;set;}

		/// <summary>
		/// Gets or sets the miter point.
		/// </summary>
		gPoint MiterPoint{get;set;}
	}

	#endregion IMultiLineJoint Interface

	#region IMultiLineJoints Interface

	/// <summary>
	/// Interface implementation for COM support.
	/// </summary>
	[GuidAttribute("DAE9FCF8-54AD-4bc9-B2FB-FEDB8D395908")]
	[ComVisible(true)]
	public interface IMultiLineJoints : System.Collections.IEnumerable
	{
		/// <summary>
		/// Returns the number of elements contained in this collection.
		/// </summary>
		Int32 Count{get;}

		/// <summary>
		/// Gets or sets the element at the specified index in this collection.
		/// </summary>
		MultiLineJoint this[int index]{get;set;}

		/// <summary>
		/// Adds an element to this collection.
		/// </summary>
		/// <param name="value">The element to add.</param>
		void AddItem(MultiLineJoint value);

		/// <summary>
		/// Searches this collection for a specific element. Returns null if not found.
		/// </summary>
		/// <param name="v">The vertex point.</param>
		/// <param name="offset">The offset.</param>
		/// <param name="miterpoint">The miter point.</param>
		/// <returns></returns>
		MultiLineJoint Find(gPoint v, double offset, gPoint miterpoint);
	}

	#endregion IMultiLineJoints Interface

	#region Ivd3DFace Interface

	/// <summary>
	/// Interface implementation for COM support.
	/// </summary>
	[GuidAttribute("9880EBFC-8CBF-4D1C-A221-7049E19C3B42")]
	[ComVisible(true)]
	public interface Ivd3DFace : IvdFigure
	{

		/// <summary>
		/// Gets or sets a value,which specifies the invisible edges of the 3DFace.
		/// Every bit defines a visibility/invisibility of each one of the sides.First bit (0)
		/// represents the first side of the 3DFace,second bit (1) represents the second side
		/// and so on.
		///
		/// Example:
		///
		/// Setting the 0x00 binary value(0000'0000) makes all the sides of the 3DFace visible.
		/// Setting the 0x01 binary value(0001'0000) makes the 5th ede of the 3Dface invisible.
		/// Setting the 0x0B binary value(1011'0000) makes the 3rd and 4th sides of the 3DFace invisible(they don't appear when rendering).
		/// </summary>
		int EdgeVisibility{get;set;}

		/// <summary>
		/// Gets or Sets the vertices of the 3DFace.
		/// </summary>
		gPoints VertexList{get;set;}

		/// <summary>
		/// Calculates the area of this 3DFace.
		/// </summary>
		/// <returns></returns>
		double Area();

		/// <summary>
		/// Reverses the order of the points of the 3D face.
		/// </summary>
		void Reverse();
	}

	#endregion Ivd3DFace Interface

	#region IvdPolyLines

	/// <summary>
	/// The members carry no explicit values, so the compiler numbers them from 0 in declaration
	/// order. COM clients receive these numbers, and so does any stored value. Inserting or
	/// reordering members shifts the numbers of every later member.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("16654E80-E033-4e79-A3E5-BE47670CE7F1")]
	public enum BooleanOperation
	{
		/// <summary>
		/// Union 0, Substraction 1, Intersection 2, ReverseSubsctraction 3, Clip 4.
		/// </summary>
		Union,
		Substraction,
		Intersection,
		ReverseSubsctraction,
		Clip
	}

	#endregion IvdPolyLines

	#region IFrozenLayers

	/// <summary>
	/// This interface is internal, so it is not visible outside this assembly or to COM clients. It
	/// can change without touching the published contracts. It extends IvdPrimary, so only
	/// primaries implement it.
	/// </summary>
	internal interface IFrozenLayers : vdObjects.IvdPrimary
	{

		/// <summary>
		/// Gets or Sets the property that indicated whether the element ignoring layers.
		/// </summary>
		bool IgnoreFrozenLayers { get; set; }

		/// <summary>
		/// List of layers that the element has to ignore.
		/// </summary>
		StringArray FrozenLayerList { get; set; }
	}
	#endregion IFrozenLayers
}

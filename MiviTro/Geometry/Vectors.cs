/*
 * Wraps a vdArray<Vector> and exposes it both as a typed list and through the object-based
 * collection interfaces. Every member forwards to the same array, so counting, indexing,
 * enumeration and serialization all see one store. Object-typed entry points cast with as, so an
 * argument that is not a Vector reaches the array as null.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Generics;
using System.Collections;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Implements the Vectors class. 
	/// </summary>
	[ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IVectors))]
	[Guid("C4EC0EED-0B0D-48c5-8BC1-F86CE32C64A1")]
	public class Vectors : BaseObject, IEnumerable, IVDSerialise, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IVectors
	{
	    public const string classname = "Vectors";
		private vdArray<Vector> marr = new vdArray<Vector>();

		/// <summary>
		/// Replaces the array made by the field initializer with another empty one; the other
		/// constructors size or fill theirs from the argument.
		/// </summary>
		public Vectors()
		{
			marr = new vdArray<Vector>();
		}


		public Vectors(int capacity)
		{
			marr = new vdArray<Vector>(capacity);
		}

		public Vectors(Vector[] items)
		{
			marr = new vdArray<Vector>(items);
		}

		
		/// <summary>
		/// Gets the length of the list
		/// </summary>
		public int Count
		{
			get { return marr.Count; }
		}

		/// <summary>
		/// Gets or sets an item.
		/// </summary>
		/// <param name="index"></param>
		/// <returns></returns>
		public Vector this[int index]
		{
			get { return marr[index]; }
			set { marr[index] = value; }

		}

		/// <summary>
		/// Adds an item.
		/// </summary>
		/// <param name="value"></param>
		/// <returns></returns>
		public void Add(Vector value)
		{
			marr.AddItem(value);
		}

		public void Add(object item)
		{
			this.Add(item as Vector);
		}

		/// <summary>
		/// Remove all items from the list.
		/// </summary>
		public void RemoveAll()
		{
			marr.RemoveAll();
		}

		public IEnumerator GetEnumerator()
		{
			return this.marr.GetEnumerator();
		}

		public override string ToString()
		{
			// Summary text is just the item count, e.g. "3 Items".
			return Count.ToString() + " Items";
		}

		#region IVDSerialise Members
		public void Serialize(Serializer serializer)
		{
			marr.Serialize(serializer);
		}

		/// <summary>
		/// Returns whatever the array reports for this field name, so only fields the array
		/// recognizes are accepted.
		/// </summary>
		public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			return marr.DeSerialize(deserializer, fieldname, value);
		}
		#endregion

		#region IItemTypeCollection Members

		Type IItemTypeCollection.ItemType
		{
			get { return typeof(Vector); }
		}

		#endregion

		#region IvdObjectCollection Members

		bool IvdObjectCollection.RemoveItem(object item)
		{
			return this.marr.RemoveItem(item as Vector);
		}

		bool IvdObjectCollection.FindItem(object item)
		{
			// An item counts as found when the array reports a position of zero or more for it.
			return ((IvdObjectCollection)this).GetObjectRealPosition(item as Vector) >= 0;
		}

		object IvdObjectCollection.Item(int Index)
		{
			return this[Index];
		}

		int IvdObjectCollection.GetObjectRealPosition(object item)
		{
			return this.marr.GetObjectRealPosition(item as Vector);
		}

		void IvdObjectCollection.InsertAt(int index, object item)
		{
			marr.InsertAt(index, item as Vector);
		}

		void IvdObjectCollection.RemoveAt(int index)
		{
			marr.RemoveAt(index);
		}

		void IvdObjectCollection.MakeIndexDictionary()
		{
			marr.MakeIndexDictionary();
		}

		void IvdObjectCollection.ClearIndexDictionary()
		{
			marr.ClearIndexDictionary();
		}

		void IvdObjectCollectionAddItem.AddItem(object value)
		{
			Add(value as Vector);
		}

		public Vector[] ArrayItems
		{
			get
			{
				return marr.ArrayItems;
			}
		}

		#endregion
	}
}

using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Text;
using Serialize = MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Represents a collection of byte.
	/// </summary>
	[Guid("21294416-5C3C-4142-80F3-850E5B6CD937")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IByteArray))]
	[ComVisible(true)]
	[Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
	[TypeConverter]
	public class ByteArray : BaseObject, System.Collections.IEnumerable,
			MiviTro.Serialize.IVDSerialise, System.ICloneable, IByteArray, IvdValueTypeCollection,
			IListAdd, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection
	{
	    public const string classname = "ByteArray";
		vdArray<byte> mList = new vdArray<byte>();

		/// <summary>
		/// Only digits and uppercase A–F are recognised. Any other character, including lowercase,
		/// maps to 0 with no error.
		/// </summary>
		public static int CharToInt(char chr)
		{
			int r = 0;
			switch (chr)
			{
				case '0': r = 0; break;
				case '1': r = 1; break;
				case '2': r = 2; break;
				case '3': r = 3; break;
				case '4': r = 4; break;
				case '5': r = 5; break;
				case '6': r = 6; break;
				case '7': r = 7; break;
				case '8': r = 8; break;
				case '9': r = 9; break;

				case 'A': r = 10; break;
				case 'B': r = 11; break;
				case 'C': r = 12; break;
				case 'D': r = 13; break;
				case 'E': r = 14; break;
				case 'F': r = 15; break;
			}
			return r;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ByteArray"/> class.
		/// </summary>
		/// <param name="bytes">Bytes for initialize the ByteArray.</param>
		public ByteArray(byte[] bytes)
		{
			mList.CopyFrom(bytes);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ByteArray"/> class.
		/// </summary>
		public ByteArray()
		{

		}

		public ByteArray(string str, Encoding encoding)
		{
			var bytes = encoding.GetBytes(str);
			foreach (var b in bytes)
				AddItem(b);
		}

		/// <summary>
		/// Overrides <see cref="M:System.Object.ToString"/>
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			return Count.ToString() + " Items";
		}
		/// <summary>
		/// re-create the ByteArray using the contents of a byte array.
		/// </summary>
		/// <param name="array">Byte array containing the data.</param>
		public void CopyFrom(byte[] array)
		{
			mList.CopyFrom(array);
		}
        /// <summary>
        /// re-create the ByteArray using the contents of a byte* pointer.
        /// </summary>
        /// <param name="array">byte* containing the data.</param>
        /// <param name="Size">number of bytes to copy</param>
        public unsafe void CopyFrom(byte* array,int Size)
        {
            // The list is resized to Size before copying, so Size bytes must be readable at the
            // pointer.
            mList.Resize(Size, false);
            Marshal.Copy(new IntPtr(array), mList.ArrayItems, 0, Size);
        }
        /// <summary>
        /// Implements <see cref="M:System.Collections.IEnumerable.GetEnumerator"/>
        /// </summary>
        /// <returns></returns>
        public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		/// <summary>
		/// Gets/Sets an item on the specifided index.
		/// </summary>
		/// <param name="index">Index of the item.</param>
		/// <returns>Item.</returns>
		public byte this[int index]
		{
			get { return mList[index]; }
			set { mList[index] = value; }
		}

		/// <summary>
		/// Gets the number of items in the list.
		/// </summary>
		[Browsable(false)]
		public int Count
		{
			get { return mList.Count; }
		}

		/// <summary>
		/// Add an item to the end of the list.
		/// </summary>
		/// <param name="value">Item.</param>
		public void AddItem(byte value)
		{
			mList.AddItem(value);
		}

		/// <summary>
		/// Add an item to the end of the list.
		/// </summary>
		/// <param name="item">Item.</param>
		public void Add(object item)
		{
			// A boxed value that is not a byte throws InvalidCastException here, while the
			// interface AddItem converts the value and ignores any failure.
			this.AddItem((byte)item);
		}

		/// <summary>
		/// Remove all the items from the ByteArray.
		/// </summary>
		public void RemoveAll()
		{
			mList.RemoveAll();
		}

		/// <summary>
		/// Removes an item from the index position specified.
		/// </summary>
		/// <param name="index">0 based Index of the item's position to be removed.</param>
		public void RemoveAt(int index)
		{
			mList.RemoveAt(index);
		}
		/// <summary>
		/// Removes the last item inserted.
		/// </summary>
		public void RemoveLast()
		{
			mList.RemoveLast();
		}

		/// <summary>
		/// Adds the specified items to the end of this ByteArray.
		/// </summary>
		/// <param name="c">Items.</param>
		public void AddRange(ByteArray c)
		{
			mList.AddRange(c.mList);
		}


		/// <summary>
		/// reads 8 byte number starting at position
		/// </summary>
		/// <param name="pos">read position</param>
		/// <returns></returns>
		public ulong ReadInt64(int pos)
		{
			// The value is two little-endian 32-bit halves with the higher address in the upper
			// half, and pos+7 must be in range. The masks with 0x0 add nothing to the result.
			return
			(
				(((ulong)(0x0 & 0xFFFFFFFF)) |
				((ulong)(((ulong)ReadInt32(pos + 4) << 32) & 0xFFFFFFFF00000000))) & 0xFFFFFFFF00000000
				)
				 |
				((ulong)(((ulong)ReadInt32(pos)) & 0xFFFFFFFF))
			;
		}
		/// <summary>
		/// reads 4 byte number starting at position
		/// </summary>
		/// <param name="pos">read position</param>
		/// <returns></returns>
		public uint ReadInt32(int pos)
		{
			// The same scheme applies to two 16-bit halves, so bytes pos..pos+3 are read
			// little-endian.
			return
			(((uint)(0x0 & 0xFFFF) |
								  ((uint)(((uint)ReadInt16(pos + 2) << 16) & 0xFFFF0000))) & 0xFFFF0000)
								|
			  ((uint)(((uint)ReadInt16(pos))))
			;
		}
		/// <summary>
		/// reads 2 byte number starting at position
		/// </summary>
		/// <param name="pos">read position</param>
		/// <returns></returns>
		public UInt16 ReadInt16(int pos)
		{
			return
			  (UInt16)((UInt16)(((UInt16)(0x0 & 0xff) |
					(UInt16)(this[pos + 1] << 8)) & 0xFF00)
					| (UInt16)(this[pos] & 0xFF))
			;
		}

		/// <summary>
		/// Bytes are written low byte first, which matches ReadInt32. For example, 0x01020304 is
		/// stored as 04 03 02 01.
		/// </summary>
		public void AddInt32(Int32 value)
		{
			this.AddItem((byte)(value));
			this.AddItem((byte)(value >> 8));
			this.AddItem((byte)(value >> 16));
			this.AddItem((byte)(value >> 24));
		}
		public void AddInt16(Int16 value)
		{
			this.AddItem((byte)(value));
			this.AddItem((byte)(value >> 8));
		}

		public byte[] ToByteArray()
		{
			byte[] ret = new byte[Count];
			// Only Count bytes are copied, because the backing array may be larger than Count.
			Array.Copy(mList.ArrayItems, ret, Count);
			return ret;
		}
		/// <summary>
		/// 
		/// </summary>
		/// <param name="encode"></param>
		/// <returns></returns>
		public string ToEncodedString(System.Text.Encoding encode)
		{
			// Decoding is limited to Count bytes, for the same reason.
			return encode.GetString(mList.ArrayItems, 0, mList.Count);
		}
		public System.IO.BinaryReader ToBinaryReader()
		{
			return new System.IO.BinaryReader(
					   new System.IO.MemoryStream(
						   ToByteArray()
						   , false));
		}
		/// <summary>
		/// Implements <see cref="System.ICloneable.Clone"/>
		/// </summary>
		/// <returns></returns>
		public object Clone()
		{
			ByteArray c = new ByteArray();
			c.AddRange(this);
			return c;
		}

		public void AddHexString(string str)
		{
			char[] chrArr = str.ToCharArray();
			// Each pair of characters becomes one byte. An odd-length string makes chrArr[i+1] go
			// out of range on the last pair.
			for (int i = 0; i < chrArr.Length; i += 2)
			{
				mList.AddItem((byte)(CharToInt(chrArr[i]) * 16 + CharToInt(chrArr[i + 1])));
			}
		}

		public string ToHexString()
		{
			return ToHexString(0, this.Count);
		}

		public string ToHexString(int index, int count)
		{
			if (Count == 0) return "";
			if (index < 0 || index >= Count || count <= 0) throw new ArgumentOutOfRangeException("Invalid index or count parameters.");

			// A count that runs past the end is cut back to the remaining bytes, but a start index
			// outside the array throws.
			if (index + count > Count) count = Count - index;
			if (count == 0) return "";

			char[] res28 = new char[count * 2];

			int k = 0;
			int i = 0;
			for (; i < count; i++)
			{
				// The high nibble comes first and uses uppercase digits, so 0xAB becomes "AB".
				// This round-trips through AddHexString.
				res28[k] = (char)rDigits[this[i + index] / 16];
				k++;
				res28[k] = (char)rDigits[this[i + index] % 16];
				k++;
			}

			return new string(res28);
		}

		private static byte[] rDigits = new byte[] {  0x30, 0x31, 0x32, 0x33, 0x34, 0x35,
															  0x36, 0x37, 0x38, 0x39, 0x41, 0x42, 0x43,
															  0x44, 0x45, 0x46  };

		/// <summary>
		/// Sets the item of a specific index in the list.
		/// </summary>
		/// <param name="Index">Zero based index for item.</param>
		/// <param name="item">item to be inserted at the position Index.</param>
		public void SetValue(int Index, Object item)
		{
			if (item is byte)
				this[Index] = (byte)item;
		}

		/// <summary>
		/// Implements <see cref="Serialize.IVDSerialise.Serialize"/>
		/// </summary>
		/// <param name="serializer"></param>
		public void Serialize(Serialize.Serializer serializer)
		{
			// An empty array writes no items, and reading it back adds nothing.
			if (this.Count == 0)
				return;
			int i = 0;
			// Data is written in chunks of 128 bytes, each as 256 hex characters under "_Item".
			// DeSerialize appends the chunks in the order they arrive, so that order must be kept.
			int s = 128;
			do
			{
				serializer.Serialize(this.ToHexString(i, s), "_Item");
				i += s;
			} while (i < Count);
		}
		public bool DeSerialize(Serialize.DeSerializer deserializer, string fieldname, Object value)
		{
			if (fieldname == "_Item")
			{
				this.AddHexString(value.ToString());
				return true;
			}
			return false;
		}

		/// <summary>
		/// Gets a <see cref="T:System.Array"/>containing the list items.
		/// </summary>
		public byte[] ArrayItems
		{
			// This returns the backing buffer itself, which can be longer than Count. Writes to it
			// change the list.
			get { return mList.ArrayItems; }
		}
		#region vdObject
		Type IItemTypeCollection.ItemType
		{
			get { return typeof(byte); }
		}

		bool IvdObjectCollection.RemoveItem(Object item)
		{
			try
			{
				return mList.RemoveItem(Convert.ToByte(item));
			}
			catch { return false; }
		}

		bool IvdObjectCollection.FindItem(Object item)
		{
			int a = -1;
			try
			{
				a = ((IvdObjectCollection)this).GetObjectRealPosition(Convert.ToByte(item));
			}
			catch
			{
			}
			return a >= 0;
		}

		Object IvdObjectCollection.Item(int Index)
		{
			return this[Index];
		}

		int IvdObjectCollection.GetObjectRealPosition(Object item)
		{
			try
			{
				return mList.GetObjectRealPosition(Convert.ToByte(item));
			}
			catch
			{
				return -1;
			}
		}

		void IvdObjectCollection.InsertAt(int index, object item)
		{
			try
			{
				mList.InsertAt(index, Convert.ToByte(item));
			}
			catch
			{
			}
		}

		void IvdObjectCollection.MakeIndexDictionary()
		{
			mList.MakeIndexDictionary();
		}

		void IvdObjectCollection.ClearIndexDictionary()
		{
			mList.ClearIndexDictionary();
		}

		void IvdObjectCollectionAddItem.AddItem(object value)
		{
			try
			{
				this.AddItem(Convert.ToByte(value));
			}
			catch
			{
			}
		}

		#endregion
	}
}

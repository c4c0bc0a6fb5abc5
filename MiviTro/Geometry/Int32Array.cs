using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.IO;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{


    /// <summary>
    ///  An array class of Int32 values.
    /// </summary>
    [Serializable, ComVisible(true), ClassInterface(ClassInterfaceType.AutoDual), ComDefaultInterface(typeof(IInt32Array)), TypeConverter(), Guid("C4686290-0E3D-45bf-A73C-191A33CAD3C0"), Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
    public class Int32Array : BaseObject, IEnumerable, IVDSerialise, ICloneable, IInt32Array, IvdValueTypeCollection, IListAdd, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, ICompareHash
    {
        public const string classname = "Int32Array";

        #region Constructors
        public Int32Array()
        {
        }

        /// <summary>
        /// Constructs an Int32Array object.
        /// </summary>
        /// <summary>An array holding the one item.</summary>
        public Int32Array(int item)
            : this(new int[] { item })
        {
        }

        public Int32Array(int[] items)
            : this(items, true)
        {

        }

        /// <summary>
        /// With bclone false the caller's array is handed straight to the inner list, so later
        /// writes through either side are seen by both.
        /// </summary>
        public Int32Array(int[] items, bool bclone)
        {
            // A null array leaves the empty list created by the field initializer in place.
            if (items == null)
                return;
            if (bclone)
            {
                int[] d = new int[items.Length];
                Array.Copy(items, d, items.Length);
                mList = new vdArray<int>(d);
            }
            else
                mList = new vdArray<int>(items);
        }
        #endregion

        #region Globals

        vdArray<int> mList = new vdArray<int>();

        #endregion

        #region Methods

        /// <summary>
        /// Get a unique class hashcode for comparison purposes.
        /// </summary>
        /// <returns>unique int hashcode for comparison purposes</returns>
        public int GetCompareHashCode()
        {
            // Collections longer than the global limit all hash to 0, so for them this hash only
            // groups and never tells contents apart; a limit of 0 or less disables the cutoff.
            if (Globals.CompareCollectionLimit > 0 && Count > Globals.CompareCollectionLimit)
                return 0;
            unchecked
            {
                // Order-sensitive hash: {1,2} gives (17*31+1)*31+2 = 16372, while {2,1} gives
                // 16402.
                int hashCode = 17;
                for (int i = 0; i < Count; ++i)
                    hashCode = hashCode * 31 + this[i].GetHashCode();
                return hashCode;
            }
        }
        public override bool Equals(object obj)
        {
            return base.Equals(obj);
        }

        /// <summary>
        /// Returns a string representation of the Int32Array.
        /// </summary>
        /// <returns>A string object.</returns>
        public override string ToString()
        {
            return Count.ToString() + " Items";
        }

        /// <summary>
        /// Gets the internal array of integer items.
        /// </summary>
        [vdBrowsableAttribute(false)]
        public int[] ArrayItems { get { return this.mList.ArrayItems; } }


        #endregion

        #region Implementation of IEnumerable
        public IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }
        #endregion // of IEnumerable implementation

        #region Properties
        [Category("Items"), Description("Gets or sets the int item at the specified index.")]
        public int this[int index]
        {
            get
            {
                return mList[index];
            }
            set
            {
                mList[index] = value;
            }
        }

        /// <summary>
        /// Gets the Number of items.
        /// </summary>
        [vdBrowsableAttribute(false), XmlIgnore]
        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }
        #endregion

        #region Public functions

        /// <summary>
        /// Adds an integer item in the array.
        /// </summary>
        /// <param name="value">the integer item to be added.</param>
        public void AddItem(int value)
        {
            this.mList.AddItem(value);
        }
        public void Add(object item)
        {
            AddItem((int)item);
        }
        /// <summary>
        /// Clears the array by removing all items.
        /// </summary>
        public void RemoveAll()
        {
            this.mList.RemoveAll();
        }

        /// <summary>
        /// Removes an integer item at the specified index.
        /// </summary>
        /// <param name="index">
        /// the zero based index.
        /// </param>
        public virtual void RemoveAt(int index)
        {
            this.mList.RemoveAt(index);
        }

        /// <summary>
        /// Removes the last integer item in the array.
        /// </summary>
        public void RemoveLast()
        {
            this.mList.RemoveLast();
        }

        /// <summary>
        /// Adds a range of integer items at the end of the current array.
        /// </summary>
        /// <param name="c">
        /// Int32 array.
        /// </param>
        public void AddRange(Int32Array c)
        {
            // Throws when c is null.
            this.mList.AddRange(c.mList);
        }

        public void Reverse()
        {
            this.mList.Reverse();
        }
        /// <summary>
        /// Returns a clone of this class.
        /// </summary>
        /// <returns></returns>
        public object Clone()
        {
            Int32Array d = new Int32Array();
            d.AddRange(this);
            return d;
        }

        /// <summary>
        /// Checks for any integer item in the array with the same specified int value.
        /// </summary>
        /// <param name="value">
        /// int value.
        /// </param>
        /// <returns>
        /// bool.
        /// </returns>
        public bool Contains(int value)
        {
            foreach (int d in this)
                if (d == value)
                    return true;
            return false;
        }

        /// <summary>
        /// Returns the position of the integer item in the array thas has the same int value. If there is no item with the specified int value, the function returns -1
        /// </summary>
        /// <param name="value">
        /// int value.
        /// </param>
        /// <returns>
        /// int position.
        /// </returns>
        public int ContainsPos(int value)
        {
            int i = 0;
            foreach (int d in this)
            {
                if (d == value)
                    return i;
                i++;
            }
            return -1;
        }

        /// <summary>
        /// Sorts the array with ascending order.
        /// </summary>
        public void shortAscending()
        {
            this.mList.Sort();
        }



        #endregion // of public functions
        #region IVDSerialise implementations
        /// <summary>
        /// Provides Save/Export capabilities for this object using the Serializer argument.
        /// </summary>
        /// <param name="serializer">
        /// A Serializer object.
        /// </param>
        public void Serialize(Serializer serializer)
        {
            // Streamed form: a base64 string of the count followed by each item as a 4-byte
            // little-endian Int32, so 3 items take 16 bytes before encoding.
            if ((serializer.vdExportFlags & vdExportFlagsEnum.UseStreamedArrays) != 0)
            {
                try
                {
                    MemoryStream ms = new MemoryStream();
                    BinaryWriter bw = new BinaryWriter(ms);
                    bw.Write(this.Count);

                    foreach (int item in this)
                    {
                        bw.Write(item);
                    }
                    bw.Flush();
                    // GetBuffer may be longer than the data written, so only the first ms.Length
                    // bytes are encoded.
                    serializer.Serialize(Convert.ToBase64String(ms.GetBuffer(), 0, (int)ms.Length), "streamed");
                    bw.Close();
                    return;
                }
                catch { }
            }
            mList.Serialize(serializer);
        }

        /// <summary>
        /// Provides Open/Import capabilities for this object using the DeSerializer argument.
        /// </summary>
        /// <param name="deserializer">
        /// A DeSerializer object.
        /// </param>
        /// <param name="fieldname">
        /// the name of the field.
        /// </param>
        /// <param name="value">
        /// The value to be assigned.
        /// </param>
        /// <returns>
        /// True <b>if</b> the DeSerialization process was successful.
        /// </returns>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Items are appended, not replacing existing ones, so loading into a non-empty array
            // keeps its old items in front.
            if (fieldname == "streamed")
            {
                BinaryReader br = new BinaryReader(new MemoryStream(Convert.FromBase64String((string)value)));
                // A string shorter than the count it declares makes ReadInt32 throw, which reaches
                // the caller.
                int nItems = br.ReadInt32();
                for (int i = 0; i < nItems; i++)
                {
                    int item = br.ReadInt32();
                    AddItem(item);
                }
                br.Close();
                return true;
            }
            else
                return mList.DeSerialize(deserializer, fieldname, value);
        }



        /// <summary>
        /// Sets an object item at the specified index.
        /// </summary>
        /// <param name="Index">
        /// Index integer parameter(0-indexed).
        /// </param>
        /// <param name="item">
        /// the object to be set at index.
        /// </param>
        public void SetValue(int Index, object item)
        {
            // Values that are not boxed Int32 (a long, a string) are ignored with no error.
            if (item is int)
                this[Index] = (int)item;
        }

        #endregion


        #region IvdObjectCollection Members

        Type IItemTypeCollection.ItemType => typeof(int);

        /// <summary>
        /// Any value Convert.ToInt32 cannot turn into an int gives false instead of throwing.
        /// </summary>
        bool IvdObjectCollection.RemoveItem(object item)
        {
            try
            {
                return this.mList.RemoveItem(Convert.ToInt32(item));
            }
            catch
            {
            }
            return false;
        }

        /// <summary>
        /// Unconvertible values count as not found, since val stays -1.
        /// </summary>
        bool IvdObjectCollection.FindItem(object item)
        {
            int val = -1;
            try
            {
                val = ((IvdObjectCollection)this).GetObjectRealPosition(Convert.ToInt32(item));
            }
            catch
            {
            }

            return (val >= 0);
        }

        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        int IvdObjectCollection.GetObjectRealPosition(object item)
        {
            try
            {
                return this.mList.GetObjectRealPosition(Convert.ToInt32(item));
            }
            catch
            {
                ;
            }
            return -1;
        }

        /// <summary>
        /// Unconvertible values are dropped with no error, leaving the list unchanged.
        /// </summary>
        void IvdObjectCollection.InsertAt(int index, object item)
        {
            try
            {
                this.mList.InsertAt(index, Convert.ToInt32(item));
            }
            catch { }

        }

        void IvdObjectCollection.MakeIndexDictionary()
        {
            this.mList.MakeIndexDictionary();
        }

        void IvdObjectCollection.ClearIndexDictionary()
        {
            mList.ClearIndexDictionary();
        }

        #endregion

        #region IvdObjectCollectionAddItem Members

        /// <summary>
        /// Unconvertible values are dropped with no error.
        /// </summary>
        void IvdObjectCollectionAddItem.AddItem(object value)
        {
            try
            {
                this.AddItem(Convert.ToInt32(value));
            }
            catch
            {
            }
        }

        #endregion

        public override int GetHashCode()
        {
            return base.GetHashCode();
        }
    }
}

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
    /// An array class of Double values (linetype and pattern dashes, knots, widths).
    /// </summary>


    [Serializable, ComVisible(true), ClassInterface(ClassInterfaceType.AutoDual), ComDefaultInterface(typeof(IDoubleArray)), TypeConverter(), Guid("6B0C5E3A-2F4D-4C1B-9E57-3A8D2F61C0D4"), Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
    public partial class DoubleArray : BaseObject, IEnumerable, IVDSerialise, ICloneable, IDoubleArray, IvdValueTypeCollection, IListAdd, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, ICompareHash
    {
        public const string classname = "DoubleArray";

        #region Constructors
        public DoubleArray()
        {
        }

        public DoubleArray(double[] items)
            : this(items, true)
        {

        }

        /// <summary>An array of count zeros.</summary>
        public DoubleArray(int count)
            : this(new double[Math.Max(0, count)], false)
        {
        }

        /// <summary>A copy of the items of from.</summary>
        public DoubleArray(DoubleArray from)
        {
            if (from == null)
                return;
            foreach (double d in from.mList)
                mList.AddItem(d);
        }

        public DoubleArray(double[] items, bool bclone)
        {
            // A null array leaves the empty list created by the field initializer in place.
            if (items == null)
                return;
            if (bclone)
            {
                double[] d = new double[items.Length];
                Array.Copy(items, d, items.Length);
                mList = new vdArray<double>(d);
            }
            else
                mList = new vdArray<double>(items);
        }
        #endregion

        #region Globals

        vdArray<double> mList = new vdArray<double>();

        #endregion

        #region Methods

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

        public override string ToString()
        {
            return Count.ToString() + " Items";
        }

        [vdBrowsableAttribute(false)]
        public double[] ArrayItems { get { return this.mList.ArrayItems; } }


        #endregion

        #region Implementation of IEnumerable
        public System.Collections.Generic.IEnumerator<double> GetEnumerator()
        {
            return mList.GetEnumerator();
        }
        #endregion // of IEnumerable implementation

        #region Properties
        [Category("Items"), Description("Gets or sets the double item at the specified index.")]
        public double this[int index]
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
        /// The nearest item below value (the largest one that is less than it); value itself
        /// when no item is less.
        /// </summary>
        public double getMinimunThanValue(double value)
        {
            bool found = false;
            double best = value;
            foreach (double d in this)
            {
                if (d < value && (!found || d > best))
                {
                    best = d;
                    found = true;
                }
            }
            return best;
        }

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

        public void AddItem(double value)
        {
            this.mList.AddItem(value);
        }
        public void Add(object item)
        {
            AddItem(Convert.ToDouble(item));
        }
        public void RemoveAll()
        {
            this.mList.RemoveAll();
        }

        public virtual void RemoveAt(int index)
        {
            this.mList.RemoveAt(index);
        }

        public void RemoveLast()
        {
            this.mList.RemoveLast();
        }

        public void AddRange(DoubleArray c)
        {
            // Throws when c is null.
            this.mList.AddRange(c.mList);
        }

        public void Reverse()
        {
            this.mList.Reverse();
        }
        public object Clone()
        {
            DoubleArray d = new DoubleArray();
            d.AddRange(this);
            return d;
        }

        public bool Contains(double value)
        {
            foreach (double d in this)
                if (d == value)
                    return true;
            return false;
        }

        public int ContainsPos(double value)
        {
            int i = 0;
            foreach (double d in this)
            {
                if (d == value)
                    return i;
                i++;
            }
            return -1;
        }

        public void shortAscending()
        {
            this.mList.Sort();
        }



        #endregion // of public functions
        #region IVDSerialise implementations
        public void Serialize(Serializer serializer)
        {
            // Streamed form: a base64 string of the count followed by each item as a 8-byte
            // little-endian Double, so 3 items take 28 bytes before encoding.
            if ((serializer.vdExportFlags & vdExportFlagsEnum.UseStreamedArrays) != 0)
            {
                try
                {
                    MemoryStream ms = new MemoryStream();
                    BinaryWriter bw = new BinaryWriter(ms);
                    bw.Write(this.Count);

                    foreach (double item in this)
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
                    double item = br.ReadDouble();
                    AddItem(item);
                }
                br.Close();
                return true;
            }
            else
                return mList.DeSerialize(deserializer, fieldname, value);
        }



        public void SetValue(int Index, object item)
        {
            // Values that are not boxed Double (an int, a string) are ignored with no error.
            if (item is double)
                this[Index] = (double)item;
        }

        #endregion


        #region IvdObjectCollection Members

        Type IItemTypeCollection.ItemType => typeof(double);

        bool IvdObjectCollection.RemoveItem(object item)
        {
            try
            {
                return this.mList.RemoveItem(Convert.ToDouble(item));
            }
            catch
            {
            }
            return false;
        }

        bool IvdObjectCollection.FindItem(object item)
        {
            int val = -1;
            try
            {
                val = ((IvdObjectCollection)this).GetObjectRealPosition(Convert.ToDouble(item));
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
                return this.mList.GetObjectRealPosition(Convert.ToDouble(item));
            }
            catch
            {
                ;
            }
            return -1;
        }

        void IvdObjectCollection.InsertAt(int index, object item)
        {
            try
            {
                this.mList.InsertAt(index, Convert.ToDouble(item));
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

        void IvdObjectCollectionAddItem.AddItem(object value)
        {
            try
            {
                this.AddItem(Convert.ToDouble(value));
            }
            catch
            {
            }
        }

        #endregion

        #region IDoubleArray members

        public void Add(double value)
        {
            this.mList.AddItem(value);
        }

        public void InsertAt(int index, double Object)
        {
            this.mList.InsertAt(index, Object);
        }

        public bool RemoveItem(double Object)
        {
            return this.mList.RemoveItem(Object);
        }

        public void ChangeOrder(double Object, bool ToBack)
        {
            this.mList.ChangeOrder(Object, ToBack);
        }

        /// <summary>
        /// Sets the number of items: the first ones are kept when preserve is true (all are
        /// replaced otherwise) and new places get value.
        /// </summary>
        public void Resize(int size, bool preserve, double value)
        {
            if (size < 0)
                size = 0;
            if (!preserve)
                mList.RemoveAll();
            while (mList.Count > size)
                mList.RemoveLast();
            while (mList.Count < size)
                mList.AddItem(value);
        }

        /// <summary>The sum of the items.</summary>
        public double Sum()
        {
            double sum = 0.0;
            foreach (double d in this)
                sum += d;
            return sum;
        }

        #endregion

        public override int GetHashCode()
        {
            return base.GetHashCode();
        }
    }
}

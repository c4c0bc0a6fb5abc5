/*
 * Keeps distinct ints in insertion order, with a list holding the values and a dictionary mapping
 * each value to its list position, so value lookups go through the dictionary while indexing and
 * enumeration go through the list. Adding a value already present returns its stored position
 * instead of adding it again. Serialization writes either one base64 "streamed" field (count, then
 * each int) or one "_Item" field per value, and DeSerialize reads both forms back through AddItem.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.IO;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
   


    /// <summary>
    /// A class contains unique int items.
    /// </summary>
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComDefaultInterface(typeof(IInt32UniqueArray))]
    [Guid("8DDF51DD-AD1A-4825-8EFF-65F811C22544")]
    [ComVisible(true)]
    [TypeConverter()]
    [Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
    public class Int32UniqueArray : BaseObject, IEnumerable, IVDSerialise, IInt32UniqueArray
    {

        /// <summary>
        /// Maps each value to its index in marr; both must be updated together, and Count is read
        /// from this dictionary.
        /// </summary>
        Dictionary<int, int> mitems = new Dictionary<int, int>();
        vdArray<int> marr = new vdArray<int>();

        #region Constructors

        public Int32UniqueArray()
        {
        }

        #endregion


        #region IEnumerable Members
        /// <summary>
        /// Gets the number of int items.
        /// </summary>
        [XmlIgnore()]
        [vdBrowsableAttribute(false)]
        public int Count
        {
            get
            {
                return this.mitems.Count;
            }
        }


        public bool RemoveItem(int value)
        {
            int pos = FindValue(value);
            if (pos < 0)
                return false;
            this.mitems.Remove(value);
            this.marr.RemoveAt(pos);
            // Keys are copied first so the dictionary is not changed while its own key collection
            // is enumerated. Example: values 5, 9, 2 and removing 9 at position 1 moves 2 from
            // position 2 to 1.
            foreach (int key in new List<int>(this.mitems.Keys))
                if (this.mitems[key] > pos)
                    this.mitems[key] = this.mitems[key] - 1;
            return true;
        }

        public int AddItem(int value)
        {
            if (mitems.ContainsKey(value))
                return mitems[value];

            // A new value's position is the list length before adding, so the third distinct value
            // gets 2.
            int count = marr.Count;

            this.mitems.Add(value, count);
            this.marr.AddItem(value);
            return count;
        }

        public int this[int index]
        {
            get { return marr[index]; }
        }

        public void RemoveAll()
        {
            marr.RemoveAll();
            mitems.Clear();
        }

        public void Serialize(Serializer serializer)
        {
            if ((serializer.vdExportFlags & vdExportFlagsEnum.UseStreamedArrays) != 0)
            {
                // Any exception inside this block is swallowed, and the per-item "_Item" form
                // below is written instead.
                try
                {
                    MemoryStream ms = new MemoryStream();
                    BinaryWriter bw = new BinaryWriter(ms);
                    bw.Write(this.Count);

                    for (int i = 0; i < this.Count; i++)
                    {
                        bw.Write(this[i]);
                    }
                    bw.Flush();
                    // GetBuffer can return more bytes than were written, so only ms.Length bytes
                    // are encoded.
                    serializer.Serialize(Convert.ToBase64String(ms.GetBuffer(), 0, (int)ms.Length), "streamed");
                    bw.Close();
                    return;
                }
                catch { }
            }
            for (int i = 0; i < this.Count; i++)
            {
                serializer.Serialize(this[i], "_Item");
            }
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "streamed")
            {
                BinaryReader br = new BinaryReader(new MemoryStream(Convert.FromBase64String((string)value)));
                int nItems = br.ReadInt32();
                for (int i = 0; i < nItems; i++)
                {
                    int item = br.ReadInt32();
                    // Going through AddItem means a repeated value in the data is stored once, so
                    // Count can end below nItems.
                    AddItem(item);
                }
                br.Close();
                return true;
            }
            else
                if (fieldname == "_Item" && value != null)
                AddItem((int)value);
            else
                return false;

            // Reached only after an "_Item" value was added.
            return true;
        }

        public IEnumerator GetEnumerator()
        {
            return marr.GetEnumerator();
        }

        #endregion

        public int FindValue(int value)
        {
            if (mitems.ContainsKey(value))
                return mitems[value];
            return -1;
        }

        public override string ToString()
        {
            return Count.ToString() + " Items";
        }
    }
}

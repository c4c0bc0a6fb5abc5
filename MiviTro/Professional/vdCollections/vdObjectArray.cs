using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using System.Windows.Forms.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design.Behavior;
using System.Drawing.Design;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// Represents a collection of Objects.
    /// </summary>
    [TypeConverter(typeof(vdOwnerCollection.vdObjectArrayConverter))]
    [Editor(typeof(vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdObjectArray))]
    [Guid("CC5F2A3D-C33D-45D7-B850-2A4EE85A3DC8")]
    public class vdObjectArray : MiviTro.Serialize.BaseObject, IEnumerable,IVDSerialise,ICloneable, IvdObjectArray
    {
        public const string classname = "vdObjectArray";
        private vdArray<object> mList = new vdArray<object>();
        /// <summary>
        /// Represents a collection of objects.
        /// </summary>
        public vdObjectArray()
        {
        }
        /// <summary>
        /// Represents a collection of objects.
        /// </summary>
        /// <param name="items"></param>
        public vdObjectArray(Object[] items)
            : this()
        {
            // Replaces the empty list built by the default constructor with one made from items.
            mList = new vdArray<object>(items);
        }
  
        /// <summary>
        /// Gets or Sets the object at the specified variable.
        /// </summary>
        public object this[int index]
        {
            get { return mList[index]; }
            set { mList[index] = value; }
        }
        /// <summary>
        /// Gets the count of object in this collection.
        /// </summary>
        public int Count
        {
            get { return mList.Count; }
        }
        #region Members
        /// <summary>
        /// Adds an object to the collection.
        /// </summary>
        /// <param name="value"></param>
        public void AddItem(object value)
        {
            mList.AddItem(value);
        }
        /// <summary>
        /// Adds the elements of a c collection to the end of the arraylist.
        /// </summary>
        /// <param name="c"></param>
        /// <param name="cloneItems"></param>
        public void AddRange(vdObjectArray c, bool cloneItems = false)
        {
            // A null source adds nothing.
            if (c == null) return;
            if (cloneItems)
            {
                foreach (object item in c)
                {
                    // When cloning, only ICloneable items are copied; all other items are added by
                    // reference.
                    ICloneable clonable = item as ICloneable;
                    if (clonable != null)
                        AddItem(clonable.Clone());
                    else
                        AddItem(item);
                }
            }
            else
                mList.AddRange(c.mList);
        }
        /// <summary>
        /// Ensures that the capacity of this arraylist is at least the specified capacity(new length).
        /// </summary>
        /// <param name="capacity"></param>
        public void EnsureCapacity(Int32 capacity)
        {
            mList.EnsureCapacity(capacity);
        }
        /// <summary>
        /// Removes all items from the collection.
        /// </summary>
        public void RemoveAll()
        {
            mList.RemoveAll();
        }
        /// <summary>
        /// Returns the items count and info for this object.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            return Count.ToString() + " Items";
        } 

        #endregion
        #region Interfaces
        //Implementation of System.Collections.IEnumerable
        public IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }



        /// <summary>
        /// Clone is one level deep: the items are cloned only where they implement ICloneable.
        /// </summary>
        public object Clone()
        {
            vdObjectArray clone = new vdObjectArray();
            clone.AddRange(this, true);
            return clone;
        }

        public void Serialize(MiviTro.Serialize.Serializer serializer)
        {
           // Serialization is handed entirely to the inner list.
           mList.Serialize(serializer);
        }

        public bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            return mList.DeSerialize(deserializer, fieldname, value);
        }

        #endregion
    }
}

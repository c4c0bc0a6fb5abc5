/*
 * Keeps named objects in an array for order and index access, and in a dictionary for lookup by
 * name that ignores case. Add and Clear update both collections together, while Rename re-keys
 * only the dictionary. Serialize writes the items that are not deleted after a leading count.
 * DeSerialize re-adds each item through Add, so the same acceptance rules apply to loaded items.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;

namespace ixvoTo
{
    internal class vdNamedTable<T> : IVDSerialise, IvdNamedTable<T>
    {
        private vdArray<T> mList = new vdArray<T>();
        private Dictionary<string, T> mdictionary = new Dictionary<string, T>(new vdStringEqualityComparer());
        /// <summary>
        /// Fails when the object is not named, when its current name is not a key, or when the new
        /// name belongs to another object. Renaming to the same name in another case is allowed
        /// because the holder of that name is the object itself.
        /// </summary>
        public bool Rename(T obj, string newName)
        {
            INamedObject iobj = obj as INamedObject;
            if (iobj == null)
                return false;
            if (!this.mdictionary.ContainsKey(iobj.Name))
                return false;
            T existing;
            if (this.mdictionary.TryGetValue(newName, out existing) && !object.ReferenceEquals(existing, obj))
                return false;
            this.mdictionary.Remove(iobj.Name);
            this.mdictionary.Add(newName, obj);
            return true;

        }
        public bool Add(T obj)
        {
            if (obj == null)
                return false;
            INamedObject iobj = obj as INamedObject;
            if (iobj == null)
                return false;

            vdBaseObject baseobj = obj as vdBaseObject;
            if (baseobj != null)
                if (baseobj.Owner != null)
                    return false;

            // Names are unique ignoring case, so "Wall" is refused once "WALL" is present. The
            // dictionary entry is added only after the array accepts the item.
            if (mdictionary.ContainsKey(iobj.Name))
                return false;
            if (!this.mList.AddItem(obj))
                return false;
            mdictionary.Add(iobj.Name, obj);
            return true;
        }

        public T Add(string name)
        {
            T found = FindName(name);
            if (found != null)
                return found;
            // A new item is built with the public parameterless constructor. If T is not named,
            // the item is returned without being stored.
            T tt = (T)typeof(T).GetConstructor(new Type[] { }).Invoke(null);
            if (tt != null)
            {
                INamedObject ni = tt as INamedObject;
                if (ni != null)
                {
                    ni.Name = name;
                    // Looks up again with the name the object now reports, then stores it; if Add
                    // refuses it, default is returned.
                    T foundOb = this.FindName(ni.Name);
                    if (foundOb != null)
                        return foundOb;
                    if (!Add(tt))
                        return default(T);
                }

            }
            return tt;
        }

        public void Clear()
        {
            // Each base object's owner is set to null before both collections are emptied.
            foreach (T item in this.mList)
            {
                vdBaseObject baseobj = item as vdBaseObject;
                if (baseobj!= null)
                    baseobj.InternalSetOwner(null);
            }
            this.mdictionary.Clear();
            this.mList.RemoveAll();
        }

        public int Count
        {
            get { return mList.Count; }
        }
        public IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        public T this[int index]
        {
            get { return mList[index]; }
        }

        public T FindName(string name)
        {
            // Returns default(T), which is null for classes, when the name is absent; a null name
            // makes the dictionary throw.
            if (mdictionary.ContainsKey(name))
                return mdictionary[name];
            return default(T);
        }


        public void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            // Deleted items are counted out first so that "_Count" comes before the items and
            // matches them: three items with one deleted write a count of 2 and two "_Item"
            // entries.
            int actCount = 0;
            for (int i = 0; i < Count; i++)
            {
                IvdDeleted nobj = this[i] as IvdDeleted;
                if (nobj != null)
                    if (nobj.Deleted)
                        continue;
                actCount++;
            }
            serializer.Serialize(actCount, "_Count");
            for (int i = 0; i < Count; i++)
            {
                IvdDeleted nobj = this[i] as IvdDeleted;
                if (nobj != null)
                    if (nobj.Deleted)
                        continue;
                serializer.Serialize(this[i], "_Item");
            }
        }

        public bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            // Each loaded item goes through Add, and the field counts as handled even when Add
            // refuses the item. Other fields, including "_Count", are passed to the array.
            if (fieldname == "_Item")
                if (value != null)
                {
                    Add((T)value);
                    return true;
                }
            return mList.DeSerialize(deserializer, fieldname, value);
        }
    }
}

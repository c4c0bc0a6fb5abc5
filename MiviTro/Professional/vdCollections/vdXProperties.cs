using System;
using System.ComponentModel;
using System.Collections;
using System.Runtime.InteropServices;

using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;


namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// Exposes one extended property as a read-only, non-resettable grid row named after the
    /// property.
    /// </summary>
    internal class CollectionXPropertiesPropertyDescriptor : PropertyDescriptor
    {
        private vdXProperty item;
        internal CollectionXPropertiesPropertyDescriptor(vdXProperty ob)
            : base(ob.Name, null)
        {
            item = ob;
        }
        public override bool CanResetValue(object component) { return false; }
        public override Type ComponentType { get { return null; } }
        public override string DisplayName { get { return Name; } }
        public override object GetValue(object component) { return item.PropValue; }
        public override bool IsReadOnly { get { return true; } }
        public override Type PropertyType
        {
            get
            {
                // A null value is shown as type object because there is no runtime type to report.
                if (item.PropValue == null)
                    return typeof(object);
                return item.PropValue.GetType();
            }
        }
        public override void ResetValue(object component) { }
        public override bool ShouldSerializeValue(object component) { return false; }
        public override void SetValue(object component, object value) { }
    }
    /// <summary>
    /// Lets a property grid expand the collection into one row per property, in list order.
    /// </summary>
    internal class CollectionXPropertiesTypeConverter : ExpandableObjectConverter
    {
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            PropertyDescriptorCollection pdc = new PropertyDescriptorCollection(null);
            foreach (vdXProperty obj in (IEnumerable)value)
            {
                CollectionXPropertiesPropertyDescriptor pd =
                new CollectionXPropertiesPropertyDescriptor(obj);
                pdc.Add(pd);
            }
            return pdc;
        }
    }
    /// <summary>
    /// The miviTro <b>vdXProperties</b> types, represent a collection of <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>.
    /// </summary><br></br>
    /// <remarks>
    /// vdXProperties is a [COM <b>VISIBLE</b>] collection 
    /// and supports <see cref="MiviTro.Professional.Interfaces.IvdXProperties">IvdXProperties</see> COM interface.   
    /// </remarks>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdXProperties))]
    [Guid("074CAA04-4199-4E74-A851-3F31E1E5BA30")]
    [GlobalizedCategory("Collections")]
    [TypeConverter(typeof(CollectionXPropertiesTypeConverter))]
    [Editor(typeof(MiviTro.Professional.Dialogs.vdDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    public sealed class vdXProperties : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdXProperties, IvdCollectionMove
    {
        public const string classname = "vdXProperties";
        
        /// <summary>
        /// Returns the type of <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>.
        /// </summary>
        [Browsable(false)]
        public System.Type ItemType
        {
            get
            {
                return typeof(vdXProperty);
            }
        }
        #region Dictionary support
        /// <summary>
        /// Maps a name to a single property, or to a vdArray once two or more properties share that
        /// name; readers must handle both shapes.
        /// </summary>
        private System.Collections.Generic.Dictionary<string, object> mdictionary =
        new System.Collections.Generic.Dictionary<string, object>(new vdStringEqualityComparer());

        /// <summary>
        /// Maps Id to property for membership checks; every add and remove must keep it in step
        /// with mList.
        /// </summary>
        private System.Collections.Generic.Dictionary<int, object> mdictionaryid =
            new System.Collections.Generic.Dictionary<int, object>();
        /// <summary>
        /// Must be called with the name still in use as the key; the property moves to the new
        /// name's entry without changing its Id entry.
        /// </summary>
        internal void DictRename(vdXProperty obj, string oldname, string newName)
        {
            object get = mdictionary[oldname];
            if (get is vdXProperty)  // its only one in dictionary
            {
                mdictionary.Remove(oldname);
                this.DictAdd(obj, false, newName);
            }
            else
            {
                vdArray<vdXProperty> gtStr = get as vdArray<vdXProperty>;
                // A list that has shrunk to one entry is dropped entirely rather than kept.
                if (gtStr.Count < 2)
                {
                    mdictionary.Remove(oldname);
                    this.DictAdd(obj, false, newName);
                }
                else
                {
                    // The list entry under the old name is kept when other properties still share
                    // that name.
                    gtStr.RemoveItem(obj);
                    this.DictAdd(obj, false, newName);
                }
            }
        }
        /// <summary>
        /// The first property under a name is stored alone; the second converts the entry to a list
        /// holding both, and later ones are appended.
        /// </summary>
        private void DictAdd(vdXProperty obj, bool AddID, string name)
        {
            if (FindName(name) == null)
            {
                mdictionary.Add(name, obj);
            }
            else
            {
                vdArray<vdXProperty> gtStr = FindNameObjects(name);
                if (gtStr != null)
                {
                    gtStr.AddItem(obj);
                }
                else
                {
                    gtStr = new vdArray<vdXProperty>();
                    // Promotes the single stored property into a new list, keeping it in first
                    // place so FindName still returns it.
                    gtStr.AddItem(mdictionary[name] as vdXProperty);
                    gtStr.AddItem(obj);
                    mdictionary[name] = gtStr;
                }
            }
            if (AddID)
                mdictionaryid.Add(obj.Id, obj);
        }
        private void DictRemove(vdXProperty obj)
        {
            vdArray<vdXProperty> gtStr = FindNameObjects(obj.Name);
            // Removes the whole name key when this is the last property with that name; otherwise
            // only this entry is removed from the shared list.
            if (gtStr == null || gtStr.Count == 1)
            {
                mdictionary.Remove(obj.Name);
            }
            else
            {
                gtStr.RemoveItem(obj);
            }
            mdictionaryid.Remove(obj.Id);
        }
        private void DictClear()
        {
            mdictionary.Clear();
            mdictionaryid.Clear();
        }
        #endregion
        /// <summary>
        /// Returns all dependent properties for table related objects
        /// </summary>
        /// <param name="args">The TableArgs class </param>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // The search stops at the first object found, both after the base check and after each
            // property.
            if (args.IsObjectFound)
                return;
            foreach (object obj in this)
            {
                ((vdXProperty)obj).GetTableDependecies(args);
                if (args.IsObjectFound)
                    return;
            }
        }
        /// <summary>Returns a unique tablename default the prefix is name.</summary>
        public string getUniqueTableName(string prefix)
        {
            string guid = System.Guid.NewGuid().ToString();
            int i = 0;
            string result;
            do
            {
                i++;
                result = prefix + i.ToString() + "_" + guid;
            } while (FindName(result) != null);
            return result;
        }
        /// <summary>
        /// Returns an array with the objects that are not deleted.
        /// </summary>
        /// <returns>the array with the objects that are not deleted</returns>
        public System.Array GetNotDeletedItems()
        {
            int count = 0; System.Array warray;
            foreach (vdXProperty view in this)
            {
                if (!view.Deleted) count++;
            }
            warray = System.Array.CreateInstance(typeof(vdXProperty), count);
            count = 0;
            foreach (vdXProperty view in this)
            {
                if (!view.Deleted)
                {
                    warray.SetValue(view, count);
                    count++;
                }
            }
            return warray;
        }


        /// <summary>
        /// Returns a <see cref="System.String">String</see> that represent the Summary of the collection.
        /// </summary>
        /// <returns>The Summary of the collection.</returns> 
        public override string ToString()
        {
            int count = 0;
            foreach (vdXProperty view in this)
            {
                if (view.VisibleOnForms && !view.Deleted) count++;
            }
            return count.ToString() + " Items";
        }
        /// <summary>
        /// Resert the document/> enviroment of the collection.
        /// </summary>
        /// <param name="document"><see cref="vdDocument"/> to be set for this collection.</param>
        /// <param name="isDocumentUnregister">When true the document enviroment  of the specific and all dependant object is resseted</param>
        /// <returns></returns>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdXProperty prop in this)
            {
                if (prop != null) prop.SetDocument(document, isDocumentUnregister);
            }
            return true;

        }
        #region vdProperties  Members
        private vdArray<vdXProperty> mList = new vdArray<vdXProperty>();
        /// <summary>
        /// Constructs a new MiviTro.Professional.vdXProperties.
        /// </summary>
        public vdXProperties()
        {}

        /// <summary>
        /// Disposes the vdObject. All sub objects are disposed too.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // A collection that still has an owner keeps its items; only an unowned one empties
            // itself on dispose.
            if (this.Owner != null) return;
            RemoveAll();
        }
        /// <summary>
        /// List position interface.
        /// </summary>
        public IListPosition ListPosition
        {
            get { return this.mList; }
        }
        /// <summary>
        /// Returns an enumerator that can iterate through the objects.
        /// </summary>  
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        /// <summary>
        /// Gets a <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> a specified index.
        /// </summary>
        public vdXProperty this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }
        /// <summary>
        /// Gets the first <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> in the collection whose name is specified.
        /// The Value member is set.
        /// </summary>
        public object this[string name]
        {
            get
            {
                vdXProperty get = FindName(name);
                if (get == null)
                    return null;
                return get.PropValue;
            }
            // The setter creates the property when the name is missing and sets the value on the
            // first match when names repeat.
            set
            {
                vdXProperty gtStr = FindName(name);
                if (gtStr == null)
                    gtStr = Add(name);
                gtStr.PropValue = value;
            }
        }
        /// <summary>
        /// Gets a <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> in last place of the collection.
        /// </summary>
        [Browsable(false)]
        public vdXProperty Last
        {
            get
            {
                if (Count == 0) return null;
                return this[Count - 1];
            }
        }
        /// <summary>
        /// Gets the number of <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXPropertys</see>in this collection.
        /// </summary>
        public int Count
        {
            get { return this.mList.Count; }
        }
        /// <summary>Helps to declare the owner of the collection.</summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject powner = owner == null ? null : this;
            foreach (vdBaseObject obj in this)
            {
                obj.InternalSetOwner(powner);
            }
        }
        /// <param name="item">A <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>.</param>
        /// <returns>Returns true if the specified vdXProperty is in this collection; otherwise, <b>false</b>.</returns>
        public bool FindItem(vdXProperty item)
        {
            if (item == null)
                return false;
            return this.mdictionaryid.ContainsKey(item.Id);
        }
        private bool InternalAddItem(vdXProperty value, bool checkExist)
        {
            if (value == null)
                return false;
            // Adding the same property object twice raises the duplicate-item handler instead of
            // being ignored silently.
            if (checkExist && FindItem(value))
            {
                MiviTro.Professional.Exceptions.DublicateItemInCollection.Execute(value, this.Document);
                return false;
            }
            if (Document != null && this.IsDocumentRegister == true)
            {
                if (!Document.RaiseOnAddItem(value))
                    return false;
            }

            // Each property takes the collection's undo setting before it is registered.
            value.SupportUndoWrite = this.SupportUndoWrite;
            // The name and Id dictionaries are filled before the list; if a veto happens, it comes
            // earlier, so the dictionaries are never left ahead of the list.
            DictAdd(value, true, value.Name);
            return this.mList.AddItem(value);
        }

        /// <summary>
        /// Adds a new <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> to the collection.
        /// </summary>
        /// <param name="value">A <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> to be added to the <see cref="MiviTro.Professional.vdCollections.vdXProperties">collection.</see></param>
        public void AddItem(vdXProperty value)
        {
            if (value == null)
                return;
            // Unlike vdViews, properties may share a name; only the same object added twice is
            // rejected.
            if (!InternalAddItem(value,true ))
                return;
            value.InternalSetOwner(this);
            value.SetDocument(this.Document, !IsDocumentRegister);
            //only the first time.
            if (Document != null) value.AddHistoryEx("Deleted", true);

            if (Document != null && this.IsDocumentRegister == true)
            {
                Document.RaiseOnAfterAddItem(value);
            }
            return;
        }
        /// <summary>
        /// Adds a new <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> to the collection with specified Name and value.
        /// </summary>
        /// <param name="Name">A string to be added to the name of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see></param>
        /// <param name="value">A object to be added to the property value of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see></param>
        public void Add(string Name, object value)
        {

            vdXProperty prop = new vdXProperty();
            prop.Name = Name;
            prop.PropValue = value;
            AddItem(prop);

        }
        /// <summary>
        /// Initialize a new <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> with given name, and string value.
        /// </summary>
        /// <param name="Name">A string to be used initialize the property name of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see></param>
        /// <param name="value">A string to be used to initialized the property value of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see></param>
        public void AddItem(string Name, string value)
        {

            vdXProperty prop = new vdXProperty();
            prop.Name = Name;
            prop.PropValue = value;
            AddItem(prop);

        }
        /// <summary>
        /// Initialize a new <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>.
        /// </summary>
        /// <param name="item">A item of type <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see></param>
        public void Add(object item)
        {
            AddItem(item as vdXProperty);
        }
       
        /// <summary>
        /// Removes all objects from this collection, and sets the items document to null.
        /// </summary>  
        public void RemoveAll()
        {
            if (this.mList == null)
                return;
            foreach (vdXProperty obj in this)
            {
                if (obj.Owner == this)
                {
                    obj.InternalSetOwner(null);
                }
            }
            DictClear();
            this.mList.RemoveAll();
        }
        /// <summary>
        /// Removes the specified <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>  from this collection.
        /// </summary>
        /// <param name="Object">The object to remove.</param>
        /// <returns>Returns true if the specified vdXProperty  component is removed; otherwise, <b>false</b>.
        /// </returns>
        public bool RemoveItem(vdXProperty Object)
        {
            if (!FindItem(Object))
                return false;
            DictRemove(Object);
            bool result = this.mList.RemoveItem(Object);
            if (result && Object.Owner == this)
            {
                Object.InternalSetOwner(null);
            }
            return result;
        }
        /// <summary>
        /// Removes the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>  at the specified index.
        /// </summary>
        /// <param name="Index">The index of the object to remove.</param>        
        public void RemoveAt(int Index)
        {
            if (!this.mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            vdXProperty obj = this[Index];
            // Dictionaries are updated before the list removal so the index still refers to this
            // property.
            DictRemove(obj);
            if (obj.Owner == this)
            {
                obj.InternalSetOwner(null);
            }
            this.mList.RemoveAt(Index);
        }
        /// <summary>
        /// Inserts a <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> vdXProperty into this collection at the specified index.
        /// </summary>
        /// <param name="Index">The position of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> to insert.</param>
        /// <param name="Object">A <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> to insert.</param>
        public void InsertAt(int Index, vdXProperty Object)
        {
            if (!this.mList.IsValidInsertIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            // Inserting skips the document veto and the after-add notification that AddItem
            // raises.
            if (FindItem(Object))
                return;
            DictAdd(Object, true, Object.Name);
            this.mList.InsertAt(Index, Object);
            if ((Owner as object) != null)
            {
                Object.InternalSetOwner(this);
            }
            Object.SetDocument(this.Document, !IsDocumentRegister);
        }
        bool IvdCollectionMove.Move(int from, int to)
        {
            // Both indexes must refer to existing items, so moving to Count is rejected; the item
            // is taken out and then reinserted at the target position.
            if (!this.mList.IsValidIndex(from) || !this.mList.IsValidIndex(to))
                return false;
            vdXProperty item = this[from];
            this.mList.RemoveAt(from);
            this.mList.InsertAt(to, item);
            return true;
        }

        /// <summary>
        /// Move the object to the back/front of the collection.
        /// </summary>
        /// <param name="Object">The object to move.</param>
        /// <param name="ToBack">True if the object need to bee at the begining of the collection otherwise false</param>
        public void ChangeOrder(vdXProperty Object, bool ToBack)
        {
            // Records the old position for undo before the order changes; the target index is 0
            // when ToBack is true and Count - 1 otherwise.
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : Count-1, this);
            this.mList.ChangeOrder(Object, ToBack);
        }
        /// <summary>
        /// Make the quick find dictionary by a specified id.
        /// </summary>
        public void MakeIndexDictionary()
        {
            this.mList.MakeIndexDictionary();
        }
        /// <summary>
        /// Clears the quick find dictionary by a specified id.
        /// </summary>
        public void ClearIndexDictionary()
        {
            this.mList.ClearIndexDictionary();
        }
        /// <summary>
        /// Swap the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> objects at te collection.
        /// </summary>
        /// <param name="Object1">The <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> with which to swap.</param>
        /// <param name="Object2">The <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see>  with which to swap.</param>
        /// <returns>Returns true if the swap operation is successfull; otherwise, <b>false</b>.</returns>
        public bool swap(vdXProperty Object1, vdXProperty Object2)
        {
            return this.mList.Swap(Object1, Object2);
        }

        /// <summary>
        /// Transformby all <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty.</see>
        /// </summary>
        /// <param name="mat">The matrix that describes how to transform the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty.</see></param>
        public void Transformby(Matrix mat)
        {
            foreach (vdXProperty prop in this)
            {
                prop.Transformby(mat);
            }
        }
        /// <summary>
        /// Initialize a new <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> with given name.
        /// </summary>
        /// <param name="Name">A string to be used initialize the property name of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see></param>
        public vdXProperty Add(string Name)
        {
            vdXProperty Object = null;
            Object = new vdXProperty();
            Object.Name = Name;
            AddItem(Object);
            return Object;
        }
        /// <summary>
        /// Find the first <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> by name in the collection.
        /// </summary>
        /// <param name="Name">The name of the <c>vdXProperty</c> object to be found.</param>
        public vdXProperty FindName(string Name)
        {
            // A lookup by name goes through the comparer given to the dictionary; when names
            // repeat it returns the first property stored under that name.
            if (mdictionary.ContainsKey(Name))
            {
                object get = mdictionary[Name];
                if (get is vdXProperty)
                    return get as vdXProperty;
                else
                {
                    vdArray<vdXProperty> gtStr = get as vdArray<vdXProperty>;
                    return gtStr[0];
                }
            }
            else
                return null;
        }
        /// <summary>
        /// Returns null both when the name is absent and when only one property carries it.
        /// </summary>
        private vdArray<vdXProperty> FindNameObjects(string Name)
        {
            if (mdictionary.ContainsKey(Name))
            {
                return mdictionary[Name] as vdArray<vdXProperty>;
            }
            else
                return null;
        }
        /// <summary>
        /// Returns the sorted <see cref="MiviTro.Professional.vdCollections.vdXProperties">vdXProperties</see> by Name.
        /// </summary>
        public vdXProperties GetSortedXproperties()
        {
            vdXProperties prps = new vdXProperties();
            // Output order follows the names sorted here, and
            // properties sharing a name stay together.
            System.Collections.Generic.List<string> keys = new System.Collections.Generic.List<string>(mdictionary.Keys);
            keys.Sort(StringComparer.InvariantCultureIgnoreCase);
            foreach (string key in keys)
            {
                object value = mdictionary[key];
                if (value is vdXProperty)
                {
                    prps.DictAdd(value as vdXProperty, true, ((vdXProperty)value).Name);
                    prps.mList.AddItem(value as vdXProperty);
                }
                else
                {
                    foreach (vdXProperty prop in (vdArray<vdXProperty>)value)
                    {
                        prps.DictAdd(prop, true, prop.Name);
                        prps.mList.AddItem(prop);
                    }
                }
            }
            return prps;
        }
        /// <summary>
        /// Returns the filterd items by Name.
        /// </summary>
        public vdXProperties GetFilterData(string Name)
        {
            vdXProperties xp = new vdXProperties();
            // The filter result is linked to the document without registering, and items go
            // straight into its list, so they keep their owner and no dictionary is filled.
            xp.SetUnRegisterDocument(Document);

            foreach (vdXProperty prop in this)
            {
                // Name matching here uses an invariant-culture ignore-case comparison rather than
                // the dictionary's comparer.
                if (string.Compare(prop.Name, Name, StringComparison.InvariantCultureIgnoreCase) == 0)
                    xp.mList.AddItem(prop);
            }
            // An empty result is returned as null, not as an empty collection.
            if (xp.Count == 0)
                return null;
            return xp;
        }
        /// <summary>
        /// Returns the names of the <see cref="MiviTro.Professional.vdObjects.vdXProperty">vdXProperty</see> objects.
        /// </summary>
        public StringArray GetNames()
        {
            StringArray Names = new StringArray();
            foreach (System.Collections.Generic.KeyValuePair<string, object> val in mdictionary)
            {
                object value = val.Value;
                if (value is vdXProperty)
                    Names.AddItem(((vdXProperty)value).Name);
                else
                {
                    // Adds the shared name once for each property that carries it, so names can
                    // repeat in the result.
                    foreach (vdXProperty prop in (vdArray<vdXProperty>)val.Value)
                    {
                        Names.AddItem(((vdArray<vdXProperty>)value)[0].Name);
                    }
                }
            }
            return Names;
        }
        /// <summary>
        /// Serialization function of the vdXProperties.
        /// </summary>
        /// <param name="serializer">The <see cref="MiviTro.Serialize.Serializer"> Serializer</see> object which points to the file that will be serialized</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Only non-deleted properties are counted and written, so the "_Count" value matches
            // the number of "_Item" entries.
            int nonDeletedCount = 0;
            foreach (object item in this)
            {
                if (!((vdXProperty)item).Deleted)
                    nonDeletedCount++;
            }
            serializer.Serialize(nonDeletedCount, "_Count");
            foreach (vdXProperty _object in this)
            {
                if (!_object.Deleted)
                    serializer.Serialize(_object, "_Item");
            }
        }

        /// <summary>DeSerialization function of the vdXProperties .</summary>
        /// <param name="deserializer">The  <see cref="MiviTro.Serialize.DeSerializer"> DeSerializer</see> object which points to the file that will be deserialized</param>
        /// <param name="fieldname">The current field which is needed to be deserialized</param>
        /// <param name="value">The data that corresponds to this field</param>
        /// <returns>True if the value has been deserialized otherwise false</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "_Item" && value != null)
            {
                // Loaded properties go through AddItem, so the duplicate check, the document veto
                // and undo history apply during load.
                this.AddItem((vdXProperty)(value));
                return true;
            }
            return this.mList.DeSerialize(deserializer, fieldname, value);
        }
        #endregion

        #region IvdObjectCollection Members

        public bool RemoveItem(object item)
        {
            return RemoveItem(item as vdXProperty);
        }
        public void AddItem(object value)
        {
            AddItem(value as vdXProperty);
        }
        public bool FindItem(object item)
        {
            return this.FindItem(item as vdXProperty);
        }
        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        public int GetObjectRealPosition(object item)
        {
            return this.mList.GetObjectRealPosition(item as vdXProperty);
        }

        public void InsertAt(int index, object item)
        {
            this.InsertAt(index, item as vdXProperty);
        }
        #endregion

    }

}

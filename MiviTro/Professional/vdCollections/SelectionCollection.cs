using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.Linq;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;


namespace MiviTro.Professional.vdCollections
{
	/// <summary>
	/// Represents a collection of <see cref="vdSelection"/> objects.This object support IEnumerable interface.
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdSelections))]
    [Guid("5CE9F53F-202C-46EB-A559-0CC30F5EDEE7")]
    public sealed class vdSelections : vdBaseObject, IvdSelections
	{
        public const string classname = "vdSelections";
		/// <summary>
		/// Overrides the ToString method.
		/// </summary>
		/// <returns>A string that represent the collection order.</returns>
		override public string ToString()
		{
			return this.Count.ToString() + " Items";
		}

		

		/// <summary>
		/// Handles <see cref="OnRemoveAllItems"/> event
		/// </summary>
		public event RemoveAllItemsEventHandler OnRemoveAllItems;

		/// <summary>
		/// Handles <see cref="OnRemoveItem"/> event.
		/// </summary>
		public event RemoveItemEventHandler OnRemoveItem;

		/// <summary>
		/// Handles <see cref="OnAddItem"/> event.
		/// </summary>
		public event AddItemEventHandler OnAddItem;
		private void RaiseOnRemoveAllItems()
		{
			if (OnRemoveAllItems != null)
			{
				OnRemoveAllItems(this);
			}
		}

		/// <summary>
		/// The document is notified before the collection's own OnRemoveItem subscribers. Both run
		/// after the item has been removed from the dictionary and list.
		/// </summary>
		private void RaiseOnRemoveItem(object item)
		{
			if(Document!=null)
				Document.RaiseOnSelectionsRemoveItem(this, item as vdSelection);
			if (OnRemoveItem != null)
			{
				OnRemoveItem(this, item);
			}
		}

		/// <summary>
		/// Returns true when the add should be cancelled. The document handler is asked first, and
		/// OnAddItem is only raised if the document did not already cancel. A true from either side
		/// stops AddItem and InsertAt.
		/// </summary>
		private bool RaiseOnAddItem(object item)
		{
			bool cancelAdd = false;
			if (Document != null)
				cancelAdd = Document.RaiseOnSelectionsAddItem(this, item as vdSelection);
			if (cancelAdd == false)
			{
				if (this.OnAddItem != null)
				{
					this.OnAddItem(this, item, ref cancelAdd);
				}
			}
			return cancelAdd;
		}

		/// <summary>
		/// Get a unique table name
		/// </summary>
		/// <param name="prefix">prefix</param>
		/// <returns>string</returns>
		public string getUniqueTableName(string prefix)
		{
			// The Guid part makes a clash unlikely. The counter still guarantees the loop ends
			// with a name that FindName does not find. For example, prefix "P" gives "P1_<guid>",
			// then "P2_<guid>" if that one is taken.
			string guidText = Guid.NewGuid().ToString();
			int nameCounter = 0;
			string tableName;
			do
			{
				nameCounter++;
				tableName = prefix + nameCounter.ToString() + "_" + guidText;
			}
			while (this.FindName(tableName) != null);
			return tableName;
		}

		/// <summary>
		/// Sets the document that this object belongs
		/// </summary>
		/// <param name="document">document</param>
		/// <param name="isDocumentUnregister">true if document is unregister</param>
		/// <returns>Returns true if successful else false.</returns>
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			base.SetDocument(document, isDocumentUnregister);
			foreach (vdSelection item in this)
			{
				item.SetDocument(document, isDocumentUnregister);
			}
			return true;
		}



		private Dictionary<int, object> mdictionary = new Dictionary<int, object>();
		private vdArray<vdSelection> mList = new vdArray<vdSelection>();

		/// <summary>
		/// Constructor.
		/// </summary>
		public vdSelections():base()
		{
		}


		/// <summary>
		/// A MiviTro.Professional.Generics.IListPosition
		/// </summary>
		public IListPosition ListPosition
		{
			get
			{
				return mList;
			}
		}

		/// <summary>
		/// Get the enumerator of the collection .
		/// <remarks>C#</remarks>
		///<example>
		///<code>
		///foreach(vdSelection item in vdDocument.Selections)
		///{
		///	if(item.Name==InternalName)
		///		return item;
		///}
		///return null;
		///</code>
		///</example>
		/// <remarks>VB.NET</remarks>
		///<example>
		///<code>
		///for each(vdSelection item in document.Selections)
		///	if item.Name=InternalName Then
		///		Return item
		///	End If
		///Next
		///Return Nothing
		///</code>
		///</example>
		/// </summary>
		/// <returns></returns>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}
		/// <summary>
		/// Get the element at the specified index.
		/// </summary>
		/// <param name="index"> The (zero-based) index of the element to get.</param>
		/// <returns>Returns a vdSelection</returns>
		public vdSelection this[int index] { get { return mList[index]; } }
		/// <summary>
		/// Gets the last element in the collection.
		/// </summary>
		[Browsable(false)]
		public vdSelection Last
		{
			get
			{
				// Returns null on an empty collection instead of throwing.
				if (this.Count == 0) return null;
				return this[this.Count - 1];
			}
		}
		/// <summary>
		/// Gets the number of elements actually contained in the collection.
		/// </summary>
		public Int32 Count { get { return mList.Count; } }
		/// <summary>
		/// Determines whether an vdSelection is in the collection.
		/// </summary>
		/// <param name="item">The object to locate in the collection.</param>
		/// <returns>True if vdSelection is found in the collection else false .</returns>
		public Boolean FindItem(vdSelection item)
		{
            if (item == null) return false;
            return mdictionary.ContainsKey(item.Id);
		}
		/// <summary>
		/// Adds an vdSelection object to the end of the collection.
		/// </summary>
		/// <param name="value">The vdSelection to be added to the end of the collection. The value can be null.</param>
		public void AddItem(vdSelection value)
		{
			// A selection is rejected silently in three cases: when it is null, already present by
			// Id, or when its name matches an existing one ignoring case. No exception is thrown
			// and no event is raised.
			if (value == null)
				return;
			if (this.FindItem(value))
				return;
			if (this.FindName(value.Name) != null) return;
			if (this.RaiseOnAddItem(value)) return;
			// The Id dictionary and the list are kept in step, so FindItem can look up by Id
			// instead of scanning the list.
			mdictionary.Add(value.Id, value);
			value.InternalSetOwner(this);
			// The document flag is inverted: SetDocument expects "is unregister", while this
			// collection stores "is register".
			value.SetDocument(this.Document,!this.IsDocumentRegister);
			mList.AddItem(value);
		}



		/// <summary>
		/// Adds an vdSelection object to the end of the collection.
		/// </summary>
		/// <param name="item">The object want to add.</param>
		public void Add(object item)
		{
			AddItem(item as vdSelection);
		}

		/// <summary>
		/// Release internal memory.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			// An owned collection is left intact here. Only a free-standing one clears its items
			// on Dispose.
			if (this.Owner != null)
				return;
			RemoveAll();
		}


		/// <summary>
		/// Removes all elements in the collection
		/// </summary>
		public void RemoveAll()
		{
			// The document is told before anything is cleared, so its handler still sees the full
			// collection. OnRemoveAllItems is raised last, after both stores are empty.
			if (mList == null)
				return;
			if(Document!= null)
				Document.RaiseOnSelectionsRemoveAllItems(this);
			foreach (vdSelection item in this)
			{
				// Only selections owned by this collection are emptied and detached. Selections
				// owned elsewhere stay as they are and are merely dropped from the list.
				if (item.Owner == this)
				{
					item.RemoveAll();
					item.InternalSetOwner(null);
				}
			}
			mdictionary.Clear();
			mList.RemoveAll();
			this.RaiseOnRemoveAllItems();
		}
		/// <summary>
		/// Removes the first occurrence of a specific vdSelection from the collection.
		/// </summary>
		/// <param name="Object">The vdSelection to remove from the collection. The value can be null.</param>
		/// <returns>True if removed else false.</returns>
		public Boolean RemoveItem(vdSelection Object)
		{
			if (!this.FindItem(Object)) return false;
			mdictionary.Remove(Object.Id);
			bool selectionRemoved = mList.RemoveItem(Object);
			if (selectionRemoved && Object.Owner == this)
			{
				Object.InternalSetOwner(null);
			}
			this.RaiseOnRemoveItem(Object);
			return selectionRemoved;
		}
		/// <summary>
		/// Change the specified vdSelection render order.
		/// </summary>
		/// <param name="Object">The vdSelection to change the order .</param>
		/// <param name="ToBack">If true the specified vdSelection changes to background else foreground.</param>
		public void ChangeOrder(vdSelection Object, bool ToBack)
		{
			mList.ChangeOrder(Object, ToBack);
		}
		/// <summary>
		/// Swaps two vdSelections.
		/// </summary>
		/// <param name="Object1">The object to swap with object2</param>
		/// <param name="Object2">The object to swap with object1.</param>
		/// <returns>Returns true if success else false.</returns>
		public bool swap(vdSelection Object1, vdSelection Object2)
		{
			return mList.Swap(Object1, Object2);
		}
		/// <summary>
		/// Removes the element at the specified index.
		/// </summary>
		/// <param name="Index">Index.</param>
		public void RemoveAt(Int32 Index)
		{
			// The index is checked before anything is removed, so a bad index leaves the
			// collection unchanged. Unlike RemoveItem, this raises the remove notifications only
			// after the list removal.
			if (!mList.IsValidRemoveIndex(Index))
				throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
			vdSelection item = this[Index];
			mdictionary.Remove(item.Id);
			if (item.Owner == this)
			{
				item.InternalSetOwner(null);
			}
			mList.RemoveAt(Index);
			this.RaiseOnRemoveItem(item);
		}
		/// <summary>
		/// Sets the  specified <see cref="MiviTro.Professional.vdObjects.vdBaseObject">MiviTro.Professional.vdObjects.vdBaseObject</see>  value as owner .
		/// </summary>
		/// <param name="owner">A  <see cref="MiviTro.Professional.vdObjects.vdBaseObject">MiviTro.Professional.vdObjects.vdBaseObject</see></param>
		public override void InternalSetOwner(vdObjects.vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// Children always point at this collection while it has an owner. Clearing the
			// collection's owner clears theirs too.
			vdObjects.vdBaseObject set_as_owner = owner == null ? null : this;
			foreach (vdObjects.vdBaseObject item in this)
			{
				item.InternalSetOwner(set_as_owner);
			}
		}

		/// <summary>
		/// Inserts an element at the specified index.
		/// </summary>
		/// <param name="Index">index.</param>
		/// <param name="Object">The object to insert.</param>
		public void InsertAt(Int32 Index, vdSelection Object)
		{
			if (!mList.IsValidInsertIndex(Index))
				throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
			// An item already present by Id is ignored. The document and event handlers can still
			// cancel the insert, but the name is not checked.
			if (this.FindItem(Object)) return;
			if (this.RaiseOnAddItem(Object)) return;
			mdictionary.Add(Object.Id, Object);
			mList.InsertAt(Index, Object);
			// Unlike AddItem, InsertAt sets the owner only when the collection itself has one.
			if (Owner != null)
			{
				Object.InternalSetOwner(this);
			}
			Object.SetDocument(this.Document,!this.IsDocumentRegister);
		}

		/// <summary>
		/// Add a vdSelection with the specific name to this collection.
		/// </summary>
		/// <param name="Name">The specified name .</param>
		/// <returns>The object that added.</returns>
		public vdSelection Add(string Name)
		{
			vdSelection selection = this.FindName(Name);
			if (selection != null) return selection;
			selection = new vdSelection(Name);
			this.AddItem(selection);
			return selection;
		}

		/// <summary>
		/// Find a vdSelection with the sepcified name in this collection.
		/// </summary>
		/// <param name="Name">The name that we want to find.</param>
		/// <returns>The vdSelection that found else null.</returns>
		public vdSelection FindName(string Name)
		{
			foreach (vdSelection item in this)
			{
				// Names are matched ignoring case by a linear scan, so the cost grows with the
				// collection size.
				if (String.Compare(item.Name, Name, true) == 0)
					return item;
			}
			return null;
		}
		/// <summary>
		/// Serializes this object content.
		/// </summary>
		/// <param name="serializer">The serializer that will be called</param>
		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			mList.Serialize(serializer);
		}

		/// <summary>
		/// Retrieves the serialized values.
		/// </summary>
		/// <param name="deserializer">The deserializer</param>
		/// <param name="fieldname">The name's item</param>
		/// <param name="value">The returned item</param>
		/// <returns>True if success else false</returns>
		public override bool DeSerialize(DeSerializer deserializer, String fieldname, Object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			return mList.DeSerialize(deserializer, fieldname, value);
		}
	}
	
	/// <summary>
	/// Represents a collection of String objects.This object implements IEnumerable interface.
	/// </summary>
	[TypeConverter]
	[Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IStringArray))]
    [Guid("4D7B75E6-F0E2-45C9-8319-A3FF43A7ED0D")]
    public class StringArray : MiviTro.Serialize.BaseObject, IEnumerable, IVDSerialise, ICloneable, IStringArray, IvdValueTypeCollection, IListAdd
    {
        public const string classname = "StringArray";

		/// <summary>
		/// Overrides the ToString method.
		/// </summary>
		/// <returns>A string that represent the collection order.</returns>
		override public string ToString()
		{
			return this.Count.ToString() + " Items";
		}

		private vdArray<string> mList = new vdArray<string>();

		/// <summary>
		/// Constructor
		/// </summary>
		public StringArray()
			: base()
		{
		}
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="items">The items</param>
        public StringArray(string[] items)
            : this()
        {
            mList = new vdArray<string>(items);
        }

		/// <summary>
		/// Ensure the specified capacity.
		/// </summary>
		/// <param name="capacity">Capacity.</param>
		public void EnsureCapacity(int capacity)
		{
			mList.EnsureCapacity(capacity);
		}
		/// <summary>
		/// Get the enumerator of the collection .
		/// <remarks>C#</remarks>
		///<example>
		///<code>
		///foreach(string item in vdDocument.StringArray)
		///{
		///	if(item.Layer==InternalName)
		///		return item;
		///}
		///return null;
		///</code>
		///</example>
		/// <remarks>VB.NET</remarks>
		///<example>
		///<code>
		///for each(string item in document.StringArray)
		///	if item.Layer=InternalName Then
		///		Return item
		///	End If
		///Next
		///Return Nothing
		///</code>
		///</example>
		/// </summary>
		/// <returns></returns>
		public virtual IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}
        /// <summary>
        /// Gets - Sets the element at the specified index.
        /// </summary>
        public virtual string this[Int32 index] { get { return mList[index]; } set { mList[index] = value; } }
        /// <summary>
        /// Gets the number of elements actually contained in the collection.
        /// </summary>
        public virtual Int32 Count { get { return mList.Count; } }
        /// <summary>
        /// Adds a specific string with an spit character.
        /// </summary>
        /// <param name="value">String to add.</param>
        /// <param name="splitstr">Split string.</param>
        public void AddSplit(String value, string splitstr)
		{
			// With StringSplitOptions.None, empty pieces are kept. For example, "a,,b" split on
			// "," adds "a", "", "b". Split never returns an empty array, so the else branch is not
			// reached.
			string[] strs = value.Split(new string[] { splitstr }, StringSplitOptions.None);
			if (strs != null && strs.Length != 0)
			{
				foreach (string val in strs)
				{
					AddItem(val);
				}
			}
			else
			{
				AddItem(value);
			}
		}
		/// <summary>
		/// Adds an string object to the end of the collection.
		/// </summary>
		/// <param name="value">The String to be added to the end of the collection. The value can be null.</param>
		public virtual void AddItem(String value)
		{
			// Null values are dropped, so the list never holds null through AddItem.
			if (value == null)
				return;
			mList.AddItem(value);
		}

		/// <summary>
		/// Adds an String object to the end of the collection.
		/// </summary>
		/// <param name="item">The object want to add.</param>
		public void Add(object item)
		{
			AddItem((string)item);
		}

		/// <summary>
		/// Removes all elements in the collection
		/// </summary>
		public virtual void RemoveAll()
		{
			mList.RemoveAll();
		}
		/// <summary>
		/// Adds the elements of the specified collection to the end of the collection.
		/// </summary>
		/// <param name="c">The collection whose elements should be added to the end of the collection.
		/// The collection itself cannot be null, but it can contain elements that are null.</param>
		public virtual void AddRange(StringArray c)
		{
			mList.AddRange(c.mList);
		}

		/// <summary>
		/// Adds the elements of the specified collection to the end of the collection.
		/// </summary>
		/// <param name="c">The c.</param>
		/// <param name="ignoreDublicateValues">if set to <c>true</c> [ignore dublicate values].</param>
		/// <param name="ignoreCase">if set to <c>true</c> [ignore case].</param>
		public void AddRange(StringArray c, bool ignoreDublicateValues, bool ignoreCase)
		{
			// Without duplicate filtering the items are appended as a block. With filtering, each
			// candidate is also checked against items added earlier in the same call.
			if (!ignoreDublicateValues)
			{
				AddRange(c);
				return;
			}
			foreach (string str in c)
			{
				if (!Contains(str, ignoreCase))
				{
					AddItem(str);
				}
			}
		}

		/// <summary>
		/// Removes the first occurrence of a string from the collection.
		/// </summary>
		/// <param name="item">The string to remove from the collection. The value can be null.</param>
		/// <returns>True if the value is found else False.</returns>
		public virtual bool RemoveItem(String item)
		{
			// The presence check ignores case. The removal itself is then done by
			// vdArray.RemoveItem with the stored string that matched.
			if (this.Contains(item, true))
			{
				mList.RemoveItem(this.GetValue(item, true, item));
				return true;
			}
			return false;
		}
		/// <summary>
		/// Creates a deep a copy of this object.
		/// </summary>
		/// <returns>The cloned object</returns>
		public virtual object Clone()
		{
			// Strings are immutable, so copying the references gives a fully independent list.
			StringArray newArray = new StringArray();
			newArray.AddRange(this);
			return newArray;
		}

		/// <summary>
		/// Determines whether the specified value is found.
		/// </summary>
		/// <param name="value">The value.</param>
		/// <param name="ignoreCase">if set to <c>true</c> [ignore case].</param>
		/// <returns>True if the value is found else False.</returns>
		public virtual bool Contains(string value, bool ignoreCase)
		{
			foreach (string val in this)
			{
				// InvariantCulture comparison is used, so the result does not depend on the
				// current thread culture.
				if (String.Compare(val, value, ignoreCase ? StringComparison.InvariantCultureIgnoreCase : StringComparison.InvariantCulture) == 0)
					return true;
			}
			return false;
		}
		/// <summary>
		/// Get the items contained in the collection.
		/// </summary>
		/// <param name="value">Item to search.</param>
		/// <param name="ignoreCase">If false we search case sensitive otherwise case insensitive.</param>
		/// <param name="defaultValue">If collection does not contain the specified item we return this default value.</param>
		/// <returns>Returns the string value</returns>
		public virtual string GetValue(string value, bool ignoreCase, string defaultValue)
		{
			foreach (string val in this)
			{
				if (String.Compare(val, value, ignoreCase ? StringComparison.InvariantCultureIgnoreCase : StringComparison.InvariantCulture) == 0)
					return val;
			}
			return defaultValue;
		}

		/// <summary>
		/// Returns an array of strings.
		/// </summary>
		/// <returns>Returns an string[] array </returns>
		public virtual string[] ToStringArray()
		{
			// Only the first Count slots are copied, since the backing ArrayItems buffer can be
			// larger than the number of items.
			string[] strArr = new string[this.Count];
			Array.Copy(mList.ArrayItems, strArr, this.Count);
			return strArr;
		}
		/// <summary>
		/// Sets the specified item at the specified index.
		/// </summary>
		/// <param name="Index">The (zero-based) index of the element to set.</param>
		/// <param name="item">An item to set.</param>
		public virtual void SetValue(int Index, object item)
		{
			// Values that are not strings, including null, are ignored without error.
			if (item is String)
				this[Index] = (string)item;
		}
		/// <summary>
		/// Serializes this object content.
		/// </summary>
		/// <param name="serializer">The serializer that will be called</param>
		public virtual void Serialize(Serializer serializer)
		{
			mList.Serialize(serializer);
		}


		/// <summary>
		/// Retrieves the serialized values.
		/// </summary>
		/// <param name="deserializer">The deserializer</param>
		/// <param name="fieldname">The name's item</param>
		/// <param name="value">The returned item</param>
		/// <returns>True if success else false</returns>
		public virtual bool DeSerialize(DeSerializer deserializer, String fieldname, Object value)
		{
			return mList.DeSerialize(deserializer, fieldname, value);
		}

		
	}


	internal class TableNameArray : StringArray
	{
	    public const string classname = "TableNameArray";
        /// <summary>
        /// Keys are ordered and compared ignoring case, so "Abc" and "ABC" count as one entry.
        /// Enumeration, indexing and ToStringArray all follow the sorted order, not the insertion
        /// order.
        /// </summary>
        private SortedList mcollection = new SortedList(System.Collections.CaseInsensitiveComparer.Default);
		public TableNameArray():base()
		{
		}
		public override void AddItem(string value)
		{
			// A duplicate, ignoring case, is dropped silently, and the first spelling that was
			// added is kept.
			if (mcollection.Contains(value))
				return;
			mcollection.Add(value, value);
		}
		public override void AddRange(StringArray c)
		{
			foreach (string val in c)
			{
				AddItem(val);
			}
		}
		public override Int32 Count { get { return mcollection.Count; } }
		public override IEnumerator GetEnumerator()
		{
			return mcollection.GetKeyList().GetEnumerator();
		}
		public override void RemoveAll()
		{
			mcollection.Clear();
		}
		public override string this[Int32 index] { get { return mcollection.GetByIndex(index) as string; } set { mcollection.RemoveAt(index); AddItem(value); } }
		public override string[] ToStringArray()
		{
			string[] strArr = new string[this.Count];
			mcollection.Values.CopyTo(strArr, 0);
			return strArr;
		}

		/// <summary>
		/// The ignoreCase argument has no effect here, because the sorted list's comparer always
		/// ignores case.
		/// </summary>
		public override bool Contains(string value, bool ignoreCase)
		{
			return mcollection.Contains(value);
		}

		public override object Clone()
		{
			// The clone is rebuilt through AddItem, so it has the same sorted, case-insensitive
			// keys as the source.
			TableNameArray dst = new TableNameArray();
			dst.AddRange(this);
			return dst;
		}

		public override string GetValue(string value, bool ignoreCase, string defaultValue)
		{
			if (mcollection.Contains(value))
				return mcollection[value] as string;
			return defaultValue;
		}

		public override void SetValue(int Index, object item)
		{
			base.SetValue(Index, item);
		}

		public override void Serialize(Serializer serializer)
		{
			// The count is written first, followed by one "_Item" per key in sorted order.
			// DeSerialize only reacts to "_Item" and rebuilds the order through AddItem.
			serializer.Serialize(Count, "_Count");
			foreach (object o in this)
			{
				serializer.Serialize(o, "_Item");
			}
		}


		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			// The "_Count" field and null items fall to the false branch, so the caller handles
			// them.
			if (fieldname == "_Item" && value != null)
			{
				AddItem((String)value);
			}
			else
			{
				return false;
			}
			return true;
		}

		public override bool RemoveItem(string item)
		{
			if(Contains(item,true))
			{
				mcollection.Remove(item);
				return true;
			}
			return false;
		}
	}
	/// <summary>
	/// Represents a collection of  <see cref="MiviTro.Professional.vdPrimaries.vdTextstyle">vdTextstyle</see>objects.
	/// </summary>
	[TypeConverter]
	[Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor))]
	[GlobalizedCategory("Collections")]
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdTextstyles))]
    [Guid("6F9AAC73-3013-4BEF-BAFD-CD033B2F0295")]
    public sealed class vdTextstyles : vdBaseObject, IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdTextstyles, IvdCollectionMove
	{
        public const string classname = "vdTextstyles";

		/// <summary>
		/// Represents the ItemType. In this case this method return the vdTextstyle type.
		/// </summary>
		[Browsable(false)]
		public Type ItemType
		{
			get { return typeof(vdPrimaries.vdTextstyle); }
		}

		/// <summary>
		/// The rename removes the old key before adding the new one. The new name must not already
		/// be a key, or Dictionary.Add throws after the old key is gone.
		/// </summary>
		internal void DictRename(vdPrimaries.vdTextstyle obj, string oldname, string newName)
		{
			mdictionary.Remove(oldname);
			mdictionary.Add(newName, obj);
		}

		private void DictAdd(vdPrimaries.vdTextstyle obj)
		{
			// Both dictionaries are keyed on the same item. A duplicate name or Id makes Add throw
			// before the item reaches the list.
			mdictionary.Add(obj.Name, obj);
			mdictionaryid.Add(obj.Id, obj);
		}

		private void DictRemove(vdPrimaries.vdTextstyle obj)
		{
			mdictionary.Remove(obj.Name);
			mdictionaryid.Remove(obj.Id);
		}

		private void DictClear()
		{
			mdictionary.Clear();
			mdictionaryid.Clear();
		}


		/// <summary>
		///  Add a resolve property to the collection
		/// </summary>
		/// <param name="_ObjectOfProperty">Object of property</param>
		/// <param name="_PropertyName">Name of the property</param>
		/// <param name="_TableName">Table name</param>
		public void AddResolveProperty(object _ObjectOfProperty, string _PropertyName, string _TableName)
		{
			resolvelist.AddItem(new resolveproperty(_ObjectOfProperty, _PropertyName, _TableName));
		}
		/// <summary>
		/// Resolve the properties
		/// </summary>
		public void ResolveProperties()
		{
			// Each deferred reference is assigned through reflection. The stored table name is
			// passed to Add, which returns the existing style of that name or creates one. Entries
			// whose property is not found are skipped. The list is always emptied at the end, so
			// every entry is processed only once.
			foreach (resolveproperty v in resolvelist)
			{
				System.Reflection.PropertyInfo pi = v.ObjectOfProperty.GetType().GetProperty(v.PropertyName);
				if (pi != null)
				{
					string str = v.TableName;
					// A name that fails IsTableNameValid is replaced by a fresh unique name, so
					// Add never receives it.
					if (!MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(str))
					{
						str = getUniqueTableName("FenberelFix_");
					}
					// A failed SetValue (for example a property type that does not accept a
					// vdTextstyle) only writes to the console. The remaining entries are still
					// resolved.
					try
					{
						pi.SetValue(v.ObjectOfProperty, Add(str), null);
					}
					catch ( Exception )
					{
						System.Console.WriteLine("Wrong resolving property");
					}
				}
			}
			resolvelist.RemoveAll();
		}
		/// <summary>
		/// Get a unique table name
		/// </summary>
		/// <param name="prefix">prefix</param>
		/// <returns>string</returns>
		public string getUniqueTableName(string prefix)
		{
			// Same scheme as the selection variant. The result is checked against FindName, so it
			// never matches an existing style name.
			string styleGuidText = Guid.NewGuid().ToString();
			int styleCounter = 0;
			string styleTableName;
			do
			{
				styleCounter++;
				styleTableName = prefix + styleCounter.ToString() + "_" + styleGuidText;
			}
			while (this.FindName(styleTableName) != null);
			return styleTableName;
		}

		/// <summary>
		/// Get an <see cref="System.Array">System.Array</see>that contains the not deleted items and visible on forms
		/// </summary>
		/// <returns></returns>
		public System.Array GetNotDeletedItemsAndVisibleOnForms()
		{
			// Two passes are used: the first counts the matches so the array can be created at its
			// exact size, and the second fills it. The result is sorted using the items' own
			// comparison. An empty collection gives a zero-length array.
			int visibleCount = 0;
			foreach (vdPrimaries.vdTextstyle textstyle in this)
			{
				if ((!textstyle.Deleted) && textstyle.VisibleOnForms)
				{
					visibleCount++;
				}
			}
			System.Array destinationArray = Array.CreateInstance(typeof(vdPrimaries.vdTextstyle), visibleCount);
			visibleCount = 0;
			foreach (vdPrimaries.vdTextstyle textstyle in this)
			{
				if ((!textstyle.Deleted) && textstyle.VisibleOnForms)
				{
					destinationArray.SetValue(textstyle, visibleCount);
					visibleCount++;
				}
			}
			Array.Sort(destinationArray);
			return destinationArray;
		}
		/// <summary>
		/// Get an <see cref="System.Array">System.Array</see>that contains the not deleted items
		/// </summary>
		/// <returns></returns>
		public System.Array GetNotDeletedItems()
		{
			// Same two-pass fill as above, but the result keeps the collection order and is not
			// sorted.
			int liveCount = 0;
			foreach (vdPrimaries.vdTextstyle textstyle in this)
			{
				if (!textstyle.Deleted)
				{
					liveCount++;
				}
			}
			System.Array destinationArray = Array.CreateInstance(typeof(vdPrimaries.vdTextstyle), liveCount);
			liveCount = 0;
			foreach (vdPrimaries.vdTextstyle textstyle in this)
			{
				if (!textstyle.Deleted)
				{
					destinationArray.SetValue(textstyle, liveCount);
					liveCount++;
				}
			}
			return destinationArray;
		}




		private vdPrimaries.vdTextstyle mStandard;


		/// <summary>
		/// Gets the default item "STANDARD"  of this collection.
		/// </summary>
		/// <value>The standard.</value>
		public vdPrimaries.vdTextstyle Standard
		{
			get
			{
				EnsureDefault(ref mStandard);
				return mStandard;
			}
		}

		/// <summary>
		/// Determines whether specified object is a default item in this collection
		/// </summary>
		/// <param name="obj">Specified object.</param>
		/// <returns><c>true</c> if the specified object is a deault object; otherwise, <c>false</c>.</returns>
		public bool IsDefault(vdPrimary obj)
		{
			// Compares against the cached field without calling EnsureDefault, so before the first
			// Standard call this returns false for every style.
			return obj == mStandard;
		}

		/// <summary>
		/// Overrides the ToString method.
		/// </summary>
		/// <returns>A string that represent the collection order.</returns>
		override public string ToString()
		{
			// The count shown leaves out deleted styles and those hidden from forms, so it can be
			// lower than Count.
			int shownCount = 0;
			foreach (vdPrimaries.vdTextstyle textstyle in this)
			{
				if (textstyle.VisibleOnForms && !textstyle.Deleted)
				{
					shownCount++;
				}
			}
			return shownCount.ToString() + " Items";
		}
		/// <summary>
		/// Sets the document that this object belongs
		/// </summary>
		/// <param name="document">document</param>
		/// <param name="isDocumentUnregister">true if document is unregister</param>
		/// <returns>Returns true if successful else false.</returns>
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			base.SetDocument(document, isDocumentUnregister);
			// The loop goes by index over a count taken once, rather than through the enumerator.
			int styleCount = this.Count;
			for (int i = 0; i < styleCount; i++)
			{
				this[i].SetDocument(document, isDocumentUnregister);
			}
			return true;
		}

		private Dictionary<string, object> mdictionary = new Dictionary<string, object>(new vdStringEqualityComparer());
		private Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();
		private vdArray<resolveproperty> resolvelist = new vdArray<resolveproperty>();

		private vdArray<vdPrimaries.vdTextstyle> mList = new vdArray<vdPrimaries.vdTextstyle>();
		/// <summary>
		/// Constructor
		/// </summary>
		public vdTextstyles():base()
		{
		}
		/// <summary>
		/// Release internal memory.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			// Same rule as in vdSelections: only a collection without an owner clears itself on
			// Dispose.
			if (this.Owner != null)
				return;
			RemoveAll();
		}

		/// <summary>
		/// Purge unused tables
		/// </summary>
		/// <returns>The total number of purged tables.</returns>
		public int Purge()
		{
			// GetUnUsedTables fills the args with the text styles not referenced anywhere. Each
			// one is deleted without a further usage check, and the count of deleted styles is
			// returned. This needs Document to be set.
			int purgedCount = 0;
			vdPrimaries.vdTableDependeciesArgs tableDependenciesArgs = new vdPrimaries.vdTableDependeciesArgs(null, vdPrimaries.vdTableDependeciesArgs.TableTypes.TextStyles);
			Document.GetUnUsedTables(tableDependenciesArgs);
			foreach (vdPrimaries.vdTextstyle item in tableDependenciesArgs.TextStyles)
			{
				item.InternalDeleteNoCheck();
				purgedCount++;
			}
			// The args are disposed only after the loop has finished reading its TextStyles list.
			tableDependenciesArgs.Dispose();
			return purgedCount;
		}

		/// <summary>
		/// Resolves the default style in three steps. If the cached item still belongs to this
		/// collection, it is kept. Otherwise an existing "STANDARD" entry is reused. Failing both,
		/// a new one is created. The result is written back through the ref argument, so the
		/// caller's field ends up pointing at the live default.
		/// </summary>
		private void EnsureDefault(ref vdPrimaries.vdTextstyle item)
		{
			// An Owner of this means the item is still in this collection, so no name lookup is
			// needed. Only its Deleted flag is cleared, because the default style must never stay
			// deleted.
			if (item != null && item.Owner == this)
			{
				if (item.Deleted)// just in case  that someone try to add to this collection an object that is deleted
					item.Deleted = false;
				return;
			}
			// This branch is reached when the cached item is null, or when it is owned elsewhere
			// but no longer found by Id here (for example after RemoveAll cleared the
			// dictionaries).
			if (item == null || !this.FindItem(item))
			{
				vdPrimaries.vdTextstyle tmp = FindName("STANDARD");
				if (tmp != null)
					item = tmp;
				else
				{
					// The new default is tied to the document as unregistered before its defaults
					// are applied and before it is added. Adding it afterwards goes through
					// AddItem, so it gets the same owner, document and history handling as any
					// other style.
					item = new vdPrimaries.vdTextstyle();
					item.SetUnRegisterDocument(Document);
					item.setDocumentDefaults();
					item.Name = "STANDARD";
					this.AddItem(item);
				}
			}
			// This also covers a style found by name or freshly created, so on return the default
			// is never deleted.
			if (item.Deleted)// just in case  that someone try to add to this collection an object that is deleted
				item.Deleted = false;
		}
		/// <summary>
		/// Ensures that this collection will have default objects.
		/// </summary>
		public void EnsureDefaults()
		{
			// The default must exist before the deferred references are resolved, because a
			// reference to "STANDARD" then binds to that same object.
			EnsureDefault(ref mStandard);
			ResolveProperties();
		}
		/// <summary>
		/// Set the specified document as owner and Ensure Default objects
		/// </summary>
		/// <param name="document">document</param>
		public void InitDefaults(vdDocument document)
		{
			// The document is set as registered (the flag is false) before the defaults are
			// created, so the new "STANDARD" is added with that document.
			SetDocument(document, false);
			EnsureDefaults();
		}



		/// <summary>
		/// A MiviTro.Professional.Generics.IListPosition
		/// </summary>
		public IListPosition ListPosition
		{
			get
			{
				return mList;
			}
		}

		/// <summary>
		/// Get the enumerator of the collection .
		/// <remarks>C#</remarks>
		///<example>
		///<code>
		///foreach(MiviTro.Professional.vdPrimaries.vdTextstyle item in vdDocument.TextStyles)
		///{
		///	if(item.Layer==InternalName)
		///		return item;
		///}
		///return null;
		///</code>
		///</example>
		/// <remarks>VB.NET</remarks>
		///<example>
		///<code>
		///for each(MiviTro.Professional.vdPrimaries.vdTextstyle item in document.TextStyles)
		///	if item.Layer=InternalName Then
		///		Return item
		///	End If
		///Next
		///Return Nothing
		///</code>
		///</example>
		/// </summary>
		/// <returns></returns>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}
		/// <summary>
		/// Get the element at the specified index.
		/// </summary>
		/// <param name="index"> The (zero-based) index of the element to get.</param>
		/// <returns>Returns a <see cref="MiviTro.Professional.vdPrimaries.vdTextstyle">vdTextstyle</see></returns>
		public vdPrimaries.vdTextstyle this[int index] { get { return mList[index]; } }
		/// <summary>
		/// Gets the last element in the collection.
		/// </summary>
		[Browsable(false)]
		public vdPrimaries.vdTextstyle Last
		{
			get
			{
				// Returns null on an empty collection instead of throwing.
				if (this.Count == 0) return null;
				return this[this.Count - 1];
			}
		}
		/// <summary>
		/// Gets the number of elements actually contained in the collection.
		/// </summary>
		public Int32 Count { get { return mList.Count; } }
		/// <summary>
		/// Sets the  specified <see cref="MiviTro.Professional.vdObjects.vdBaseObject">MiviTro.Professional.vdObjects.vdBaseObject</see>  value as owner .
		/// </summary>
		/// <param name="owner">A  <see cref="MiviTro.Professional.vdObjects.vdBaseObject">MiviTro.Professional.vdObjects.vdBaseObject</see></param>
		public override void InternalSetOwner(vdObjects.vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			vdObjects.vdBaseObject set_as_owner = owner == null ? null : this;
			foreach (vdObjects.vdBaseObject item in this)
			{
				item.InternalSetOwner(set_as_owner);
			}
		}
		/// <summary>
		/// Determines whether an vdTextstyle is in the collection.
		/// </summary>
		/// <param name="item">The object to locate in the collection.</param>
		/// <returns>True if vdTextstyle is found in the collection else false .</returns>
		public Boolean FindItem(vdPrimaries.vdTextstyle item)
		{
			if (item == null) return false;
			return mdictionaryid.ContainsKey(item.Id);
		}
		/// <summary>
		/// Adds an vdTextstyle object to the end of the collection.
		/// </summary>
		/// <param name="value">The vdTextstyle to be added to the end of the collection. The value can be null.</param>
		/// <param name="checkExist">True if will check if this item exist else false.</param>
		bool InternalAddItem(MiviTro.Professional.vdPrimaries.vdTextstyle value, bool checkExist)
		{
			// Both dictionaries are filled before the list, so FindName and FindItem see the item
			// even if the list add fails.
			if (value == null)
				return false;
			if (checkExist && this.FindItem(value))
			{
				MiviTro.Professional.Exceptions.DublicateItemInCollection.Execute(value, Document);
				return false;
			}
			// RaiseOnAddItem returning false vetoes the add. The check is skipped while no
			// document is set or the document is unregistered, as happens during loading.
			if ( (Document != null) && IsDocumentRegister && !Document.RaiseOnAddItem(value)) return false;
			DictAdd(value);
			return mList.AddItem(value);
		}

		bool IsDocumentDefaultTable
		{
			get
			{
				// True only for the document's own TextStyles collection. Only this instance
				// merges duplicate names into the existing entry in AddItem.
				return Document != null && this == Document.TextStyles;
			}
		}
		/// <summary>
		/// Adds an vdTextstyle object to the end of the collection.
		/// </summary>
		/// <param name="value">The vdTextstyle to be added to the end of the collection. The value can be null.</param>
		public void AddItem(MiviTro.Professional.vdPrimaries.vdTextstyle value)
		{
			// A name clash does not add a second entry. The name dictionary uses
			// vdStringEqualityComparer, and the existing entry always wins.
			if (value == null)
				return;
			MiviTro.Professional.vdPrimaries.vdTextstyle tmp = FindName(value.Name);
			if (tmp != null)
			{
				// Only the document's own TextStyles table copies the incoming style's properties
				// and handle into the existing entry. Any other vdTextstyles instance just keeps
				// the existing entry unchanged.
				if (IsDocumentDefaultTable && tmp != value)
				{
					tmp.MatchProperties(value, this.Document);
					tmp.SetNewHandle(value);
				}
				// Re-adding a style under a deleted entry's name undeletes that entry instead of
				// creating a new one.
				if (tmp.Deleted)// just in case  that someone try to add to this collection an object that is deleted
					tmp.Deleted = false;
				return;
			}

			// InternalAddItem returns false for null, for a duplicate Id (after reporting it), or
			// when a registered document's RaiseOnAddItem refuses the item. In every such case the
			// owner, document and history are left untouched.
			if (!InternalAddItem(value, true))
				return;
			if (Owner != null)
			{
				value.InternalSetOwner(this);
			}
			value.SetDocument(Document,!IsDocumentRegister);
			// The history entry is written only once the item has been added and has its document,
			// so an undo can flip Deleted back.
			if (this.Document!=null)
				value.AddHistoryEx("Deleted", true);

			// The after-add notification fires only for a registered document, matching the
			// before-add check in InternalAddItem.
			if (Document != null && this.IsDocumentRegister)
				Document.RaiseOnAfterAddItem(value);
		}



		/// <summary>
		/// Adds an vdTextstyle object to the end of the collection.
		/// </summary>
		/// <param name="item">The object want to add.</param>
		public void Add(object item)
		{
			AddItem(item as MiviTro.Professional.vdPrimaries.vdTextstyle);
		}

		/// <summary>
		/// Removes all elements in the collection
		/// </summary>
		public void RemoveAll()
		{
			if (mList == null)
				return;
			// Handles are reset to 0 only for styles owned here, so styles shared with another
			// owner keep their handle.
			foreach (vdPrimaries.vdTextstyle item in this)
			{
				if (item.Owner == this)
				{
					item.InternalSetOwner(null);
					item.Handle.InternalSetValue(0);
				}
			}
			DictClear();
			mList.RemoveAll();
			// The cached default is cleared together with the items. The next Standard call then
			// finds or creates a new "STANDARD".
			mStandard = null;
		}
		/// <summary>
		/// Removes the first occurrence of a specific vdTextstyle from the collection.
		/// </summary>
		/// <param name="Object">The vdTextstyle to remove from the collection. The value can be null.</param>
		/// <returns>True if removed else false.</returns>
		public Boolean RemoveItem(vdPrimaries.vdTextstyle Object)
		{
			// An Id that is not in the dictionary returns false before anything changes. Otherwise
			// both dictionaries are cleared of the item before the list removal.
			if (!this.FindItem(Object)) return false;
			DictRemove(Object);
			bool styleRemoved = mList.RemoveItem(Object);
			if (styleRemoved && Object.Owner == this)
			{
				Object.InternalSetOwner(null);
			}
			return styleRemoved;
		}
		/// <summary>
		/// Removes the element at the specified index.
		/// </summary>
		/// <param name="Index">Index.</param>
		public void RemoveAt(Int32 Index)
		{
			// The index is checked first. The dictionaries are cleared before the list, and no
			// document notification is raised.
			if (!mList.IsValidRemoveIndex(Index))
				throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
			vdPrimaries.vdTextstyle item = this[Index];
			DictRemove(item);
			if (item.Owner == this)
			{
				item.InternalSetOwner(null);
			}
			mList.RemoveAt(Index);
		}

		/// <summary>
		/// Inserts an element at the specified index.
		/// </summary>
		/// <param name="Index">index.</param>
		/// <param name="Object">The object to insert.</param>
		public void InsertAt(Int32 Index, vdPrimaries.vdTextstyle Object)
		{
			if (!mList.IsValidInsertIndex(Index))
				throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
			// Unlike AddItem, this skips the name check, the document veto and history. An item
			// already present by Id is ignored silently.
			if (this.FindItem(Object)) return;
			DictAdd(Object);
			mList.InsertAt(Index, Object);
			if (Owner != null)
			{
				Object.InternalSetOwner(this);
			}
			Object.SetDocument(Document,!IsDocumentRegister);
		}

		/// <summary>
		/// Moves the element at the specified index to another index.
		/// </summary>
		/// <param name="from">The index of the element to move.</param>
		/// <param name="to">The index to move the element to.</param>
		/// <returns>True if moved else false.</returns>
		bool IvdCollectionMove.Move(int from, int to)
		{
			// Both indexes must already be in range. Because the item is removed before it is
			// reinserted, "to" refers to positions after the removal. Moving from 0 to 2 in
			// [A,B,C] gives [B,C,A].
			if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to)) return false;
			vdPrimaries.vdTextstyle obj = this[from];
			mList.RemoveAt(from);
			mList.InsertAt(to, obj);
			return true;
		}

		/// <summary>
		/// Change the specified vdTextstyle render order.
		/// </summary>
		/// <param name="Object">The vdTextstyle to change the order .</param>
		/// <param name="ToBack">If true the specified vdTextstyle changes to background else foreground.</param>
		public void ChangeOrder(vdPrimaries.vdTextstyle Object, bool ToBack)
		{
			// The history records the target position, 0 for back and Count - 1 for front, before
			// the list is reordered.
			ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : Count - 1, this);
			mList.ChangeOrder(Object, ToBack);
		}
		/// <summary>
		/// Make dictionary. WARNING: when we delete objects after making the dictionary the collection become invalid 
		/// </summary>
		public void MakeIndexDictionary()
		{
			mList.MakeIndexDictionary();
		}


		/// <summary>
		/// Clear the dictionary
		/// </summary>
		public void ClearIndexDictionary()
		{
			mList.ClearIndexDictionary();
		}
		/// <summary>
		/// Swaps two vdTextstyles.
		/// </summary>
		/// <param name="Object1">The object to swap with object2</param>
		/// <param name="Object2">The object to swap with object1.</param>
		/// <returns>Returns true if success else false.</returns>
		public bool swap(vdPrimaries.vdTextstyle Object1, vdPrimaries.vdTextstyle Object2)
		{
			return mList.Swap(Object1, Object2);
		}
		/// <summary>
		/// Insert a copy of the specified vdBaseObject to this collection.Please not that this method  not  insert the specified vdBaseObject to this collection but a copy of vdBaseObject object.
		/// </summary>
		/// <param name="obj">The specified vdBaseObject to insert a copy of .</param>
		/// <returns>The object added to the collection</returns>
		public vdPrimaries.vdTextstyle InsertCopyOf(vdPrimaries.vdTextstyle obj)
		{
			if (obj == null) return null;
			// Only the name is looked up. An existing style of that name, including obj itself, is
			// returned as is, and its properties are not overwritten.
			vdPrimaries.vdTextstyle tmpobj = FindName(obj.Name);
			if (tmpobj == obj)
				return tmpobj; //we are trying to add our self;
			if (tmpobj != null)
				return tmpobj;
			// if the collection contains an item with the same name 
			// we return the found textstyle;
			tmpobj = this.Add(obj.Name); //add a new textstyle to the collection with the specified name.
			// The copy is created through Add, so it goes through all of AddItem's rules, and then
			// takes obj's properties.
			tmpobj.MatchProperties(obj, Document);
			return tmpobj;
		}
		/// <summary>
		/// Add a vdTextstyle with the specific name to this collection.
		/// </summary>
		/// <param name="Name">The specified name .</param>
		/// <returns>The object that added.</returns>
		public vdPrimaries.vdTextstyle Add(string Name)
		{
			// confirm that it is not already into collection
			vdPrimaries.vdTextstyle obj = FindName(Name);
			if (obj != null)
				return obj;
			// create a new instance of the specified object and add it to the specified collection 
			obj = new vdPrimaries.vdTextstyle();
			obj.Name = Name;
			this.AddItem(obj);
			return obj;
		}

		/// <summary>
		/// Find a vdTextstyle with the specified name in this collection.
		/// </summary>
		/// <param name="Name">The name that we want to find.</param>
		/// <returns>The vdTextstyle that found else null.</returns>
		public vdPrimaries.vdTextstyle FindName(string Name)
		{
			// The comparison follows vdStringEqualityComparer, so whether "standard" finds
			// "STANDARD" depends on that comparer.
			if (this.mdictionary.ContainsKey(Name))
				return this.mdictionary[Name] as vdPrimaries.vdTextstyle;
			return null;
		}

		/// <summary>
		/// Serializes this object content.
		/// </summary>
		/// <param name="serializer">The serializer that will be called</param>
		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			// The written count excludes deleted items, so it matches the number of "_Item"
			// records that follow.
			int count = 0;
			foreach (vdPrimary vd in this)
			{
				if (!vd.Deleted)
					count++;
			}
			serializer.Serialize(count, "_Count");
			foreach (vdPrimary o in this)
			{
				if (o.Deleted)
				{
					continue;
				}
				serializer.Serialize(o, "_Item");
			}
		}

		/// <summary>
		/// Retrieves the serialized values.
		/// </summary>
		/// <param name="deserializer">The deserializer</param>
		/// <param name="fieldname">The name's item</param>
		/// <param name="value">The returned item</param>
		/// <returns>True if success else false</returns>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			// Loaded items go through AddItem, so a name already present, such as a default
			// created earlier, absorbs the loaded style instead of being duplicated.
			if (fieldname == "_Item" && value != null)
			{
				AddItem((vdPrimaries.vdTextstyle)value);
				return true;
			}
			else
				return mList.DeSerialize(deserializer, fieldname, value);
		}


		/// <summary>
		/// Removes the first occurrence of a specific object from the collection.
		/// </summary>
		/// <param name="item">The object to remove from the collection. The value can be null.</param>
		/// <returns>True if removed else false.</returns>
		public bool RemoveItem(object item)
		{
			return RemoveItem(item as MiviTro.Professional.vdPrimaries.vdTextstyle);
		}

		/// <summary>
		/// Adds the specified item to the collection.
		/// </summary>
		/// <param name="value">The value.</param>
		public void AddItem(object value)
		{
			AddItem(value as MiviTro.Professional.vdPrimaries.vdTextstyle);
		}

		/// <summary>
		/// Finds the specified item on the collection.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <returns></returns>
		public bool FindItem(object item)
		{
			return FindItem(item as MiviTro.Professional.vdPrimaries.vdTextstyle);
		}
		/// <summary>
		/// Gets or retrieve the specified item existed in the collection.
		/// </summary>
		/// <param name="Index">Index.</param>
		object IvdObjectCollection.Item(Int32 Index)
		{
			return this[Index];
		}

		/// <summary>
		/// Gets the specified object position.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <returns></returns>
		public int GetObjectRealPosition(Object item)
		{
			return mList.GetObjectRealPosition(item as MiviTro.Professional.vdPrimaries.vdTextstyle);
		}

		/// <summary>
		/// Inserts the specified item to the collection at the specified index.
		/// </summary>
		/// <param name="index">The index.</param>
		/// <param name="item">The item.</param>
		public void InsertAt(int index, Object item)
		{
			InsertAt(index, item as MiviTro.Professional.vdPrimaries.vdTextstyle);
		}
		/// <summary>
		/// Clear and dipose all the objects of this collection
		/// </summary>
		internal void Disconect()
		{
			// Every item is disposed, even those owned elsewhere. The collection is detached
			// before Dispose, so Dispose's Owner check passes and RemoveAll runs.
			foreach (vdPrimaries.vdTextstyle i in this)
				i.Dispose();
			this.InternalSetOwner(null);
			Dispose();
		}
	}
}

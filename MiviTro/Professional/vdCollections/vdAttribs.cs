using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdCollections
{
	// Used by the collection converter
	internal class CollectionAttribsPropertyDescriptor : PropertyDescriptor
	{
		/// <summary>
		/// The attribute this row edits; its tag becomes the row name and the descriptor reads its
		/// text directly.
		/// </summary>
		private vdAttrib item;
		internal CollectionAttribsPropertyDescriptor(vdAttrib ob) : base(ob.TagString, null)
		{
			item=ob;
		}
		public override bool CanResetValue(object component)
		{
			return false;
		}

		public override Type ComponentType
		{
			get { return null; }
		}

		public override string DisplayName
		{
			get 
			{
				return Name;
			}
		}

		public override object GetValue(object component)
		{
			return item.TextString;
		}

		public override bool IsReadOnly
		{
			get { return false; }
		}

		public override Type PropertyType
		{
			get 
			{ 
				// A null text has no runtime type, so the grid falls back to object for the editor
				// type.
				if (item.TextString==null) 
					return typeof(object);
				return item.TextString.GetType();
			}
		}

		public override void ResetValue(object component)
		{
		}

		public override bool ShouldSerializeValue(object component)
		{
			return false;
		}

		public override void SetValue(object component, object value)
		{
			// Only a vdAttribs owner can take the edit; any other component is ignored.
			vdAttribs container=component as vdAttribs;
			if (container==null)
				return;
			vdAttrib att = item;
			if (att == null) return;
			// The target is looked up again by tag, which is case-insensitive and returns the
			// first match. If two attributes share a tag ignoring case, the first one receives the
			// value even when this row was built from the second.
			container.FindTagName(att.TagString).ValueString=(string)value;
		}
	}



	//Derived from TypeConverter.
	//We are derived from TypeConverter, and so
	// we override the GetProperties method.
	internal class CollectionAttribsTypeConverter : ExpandableObjectConverter 
	{
		public CollectionAttribsTypeConverter()
		{}
		/// <summary>
		/// This class override the TypeDescriptor's GetProperties methods
		/// The resulting list of PropertyDescriptors will be piped back to
		/// Visual Studio's property browser
		/// <seealso cref="System.ComponentModel.ExpandableObjectConverter.GetProperties(ITypeDescriptorContext, object, Attribute[])"/>
		/// </summary>
		/// <param name="context"></param>
		/// <param name="value"></param>
		/// <param name="attributes"></param>
		/// <returns></returns>
		public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes) 
		{
			// Uses a collection whose Sort calls return it unchanged, so grid rows stay in
			// collection order instead of being sorted alphabetically by tag.
			PropertyDescriptorCollection props = new NoneSortingPropertyDescriptorCollection(null);
			foreach(vdAttrib attrib in (value as IEnumerable))
			{
				//Create a CollectionAttribsPropertyDescriptor and
				//add it to the list of PropertyDescriptors
				CollectionAttribsPropertyDescriptor propDesc = new CollectionAttribsPropertyDescriptor(attrib);
				props.Add(propDesc);
			}
			return props;
		}

	}

	// Keeps the property descriptors in the order they were added
	internal class NoneSortingPropertyDescriptorCollection : PropertyDescriptorCollection
	{
		public NoneSortingPropertyDescriptorCollection(PropertyDescriptor[] propertyDescriptors) : base(propertyDescriptors)
		{
		}
		/// <summary>
		/// Every Sort overload returns this same instance, so the order in which descriptors were
		/// added is kept.
		/// </summary>
		public override PropertyDescriptorCollection Sort()
		{
			return this;
		}
		public override PropertyDescriptorCollection Sort(string[] names)
		{
			return this;
		}
		public override PropertyDescriptorCollection Sort(string[] names, IComparer comparer)
		{
			return this;
		}
		public override PropertyDescriptorCollection Sort(IComparer comparer)
		{
			return this;
		}
	}

	#region vdAttribs definition
	/// <summary>
	///  A <see cref="MiviTro.Professional.vdCollections.vdAttribs">collection</see> of <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> objects.
	/// </summary>
	/// <remarks>
	///	  Every <see cref="MiviTro.Professional.ActiveMiviTro.vdDocument">vdDocument</see> object stores its <see cref="MiviTro.Professional.vdCollections.vdAttribs">vdAttribs</see> objects 
	///	  in a <see cref="MiviTro.Professional.vdPrimaries.vdTable">vdTable</see> object in the <b>Attributes</b> property of the <see cref="MiviTro.Professional.ActiveMiviTro.vdDocument">vdDocument</see>.
	///	  Before you can refer to a <see cref="MiviTro.Professional.vdCollections.vdAttribs">vdAttribs</see> object in your code, you have to add it into the
	///	  <b>Attributes</b> property <see cref="MiviTro.Professional.vdPrimaries.vdTable">vdTable</see> of the <see cref="MiviTro.Professional.ActiveMiviTro.vdDocument">vdDocument</see>.
	///	  You can add <see cref="MiviTro.Professional.vdCollections.vdAttribs">vdAttribs</see> objects  to the <b>Attributes</b> property <see cref="MiviTro.Professional.vdPrimaries.vdTable">vdTable</see>
	///	  by invoking the <b>Add</b> or <b>AddItem</b> methods of the <b>Attributes</b> property.
	/// </remarks>
	[MiviTro.Serialize.GlobalizedCategory("Collections")]
	[System.Runtime.InteropServices.ComVisible(true),
	System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),
	System.Runtime.InteropServices.ComDefaultInterface(typeof(IvdAttribs)),
	System.Runtime.InteropServices.Guid("5D063927-5FA5-464A-B3E4-ED03306125CB")]
	[TypeConverter(typeof(CollectionAttribsTypeConverter))]
  [EditorAttribute(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
  public sealed class vdAttribs : vdBaseObject, IvdObjectCollection, IvdObjectCollectionAddItem, MiviTro.Generics.IItemTypeCollection, IvdAttribs, IvdCollectionMove, ICompareHash
	{
      public const string classname = "vdAttribs";
		/// <summary>
		/// Get the System.Type of the items of the collection.
		/// </summary>
		[Browsable(false)]
		public System.Type ItemType { get { return typeof(vdAttrib); } }
	  /// <summary>
	  /// 返回实体集合
	  /// </summary>
	  /// <returns></returns>
	  public Array GetNotDeletedItems()
	  {
      // The first pass only counts items not marked Deleted, so the array can be created at its
      // exact size. The second pass fills it in collection order.
      int liveCount = 0;
      foreach (vdAttrib item in this)
      {
        if (!item.Deleted)
          liveCount++;
      }
      Array ar = Array.CreateInstance(typeof(vdAttrib), liveCount);
      liveCount = 0;
      foreach (vdAttrib item in this)
      {
        if (!item.Deleted)
        {
          ar.SetValue(item, liveCount);
          liveCount++;
        }
      }
      return ar;
	  }
    public override string ToString()
    {
      int shownCount = 0;
      foreach (vdPrimary item in this)
      {
        if (!item.Deleted)
          shownCount++;
      }
      return shownCount.ToString()+" Items";
    }
    /// <summary>
    /// The base object is moved to the document first, then every attribute follows it, so items
    /// never point to a different document than their collection.
    /// </summary>
    internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
    {
      base.SetDocument(document, isDocumentUnregister);

      foreach (var item in this) ((vdAttrib)item).SetDocument(document, isDocumentUnregister);
      return true;
    }

    /// <summary>
    /// Holds the same items as mList, keyed by Id. It gives FindItem a lookup by key instead of a
    /// scan, so every add and remove must update both containers.
    /// </summary>
    Dictionary<int, Object> mdictionary = new Dictionary<int, Object>();
    vdArray<vdAttrib> mList = new vdArray<vdAttrib>();

    /// <summary>
    /// Initializes a new instance of the <see cref="vdAttribs"/> class. 
    /// </summary>
    public vdAttribs()
    {
    }
    public IListPosition ListPosition { get { return mList; } }
    /// <summary>
    /// Cycle through the vdAttrib objects in a container. 
    /// </summary>
    /// <returns>
    /// An enumerator that you can use to cycle through the collection.
    /// </returns>
    public IEnumerator GetEnumerator()
    {
      return mList.GetEnumerator();
    }

    /// <summary>
    ///  Returns a <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> object or references a <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> object from a collection given a numeric index or key.
    /// </summary>
    /// <param name="index">A numeric index or key that uniquely identifies a <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> object.</param>
    /// <returns>A <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> object.</returns>
    /// <remarks>
    ///  You can return a <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> object given its index position in the collection.
    ///  Index values are 0 based.
    /// </remarks>
    public new vdAttrib this[int index]
    {
      get
      {
        return mList[index];
      }
    }
    #region Count
    /// <summary>
    /// Number of items.
    /// </summary>
    public int Count
    {
      get
      {
        return mList.Count;
      }
    }
    #endregion
    /// <summary>
    /// Set the Owner of the collection.
    /// </summary>
    /// <param name="owner">the new Owner of the collection.</param>

    public override void InternalSetOwner(vdBaseObject owner)
    {
      base.InternalSetOwner(owner);
      // Items are owned by this collection rather than by the new owner. When the collection is
      // detached (owner null), its items are detached too.
      vdBaseObject Owner = owner == null ? null : this;
      foreach (vdPrimary item in this) item.InternalSetOwner(Owner);
    }
    #region FindTagName
    /// <summary>
    /// Find the Attribute the with the Tag Name=<B>tag</B> else return null.
    /// </summary>
    /// <param name="tag">attribute Tag Name</param>
    /// <returns>vdAttrib</returns>
    public vdAttrib FindTagName(string tag)
    {
      foreach (vdAttrib att in this)
      {
        // The comparison ignores case and the first match wins. It returns null when nothing
        // matches.
        if (String.Compare(att.TagString, tag, true) == 0)
          return att;
      }
      return null;
    }
    #endregion
    #region FindItem
    /// <summary>
    /// Determines if an attrib is in this <see cref="MiviTro.Professional.vdCollections.vdAttribs">vdAttribs</see> collection.
    /// </summary>
    /// <param name="item"></param>
    /// <returns>True if the attrib was found; otherwise returns false.</returns>
    public  bool FindItem(vdAttrib item)
    {
      if (item == null) return false;
      // Membership is decided by Id alone. A different instance that has the same Id counts as
      // already present.
      return mdictionary.ContainsKey(item.Id);
    }
    private bool InternalAddItem(vdAttrib value,bool checkExist)
    {
      if (value == null) return false;
      // A duplicate is reported through DublicateItemInCollection and then rejected, so the caller
      // goes no further.
      if (checkExist && FindItem(value))
      {
        DublicateItemInCollection.Execute(value, this.Document);
        return false;
      }
      // When the collection is registered, the document's add event can veto the item before
      // anything is stored.
      if (Document != null && IsDocumentRegister && !Document.RaiseOnAddItem(value)) return false;
      // The dictionary is filled before the list. Dictionary.Add throws on an existing Id, which
      // is why checkExist matters.
      mdictionary.Add(value.Id, value);
      return mList.AddItem(value);
    }
    #endregion
    #region AddItem
    /// <summary>
    /// Adds a <see cref="MiviTro.Professional.vdFigures.vdAttrib">Attrib</see> object to the collection.
    /// </summary>
    /// <param name="value">the object to be added.</param>
    public void AddItem(vdAttrib value)
    {
      if (!InternalAddItem(value, true)) return;
      // Ownership and document are set only after the item is actually stored. A rejected item is
      // left untouched.
      value.InternalSetOwner(this);
      value.SetDocument(this.Document, !this.IsDocumentRegister);
			// The "Deleted" history entry is only recorded when the collection belongs to a
			// document.
			if (Document!=null)
				value.AddHistoryEx("Deleted",true);
      if (this.Document != null && IsDocumentRegister)
        this.Document.RaiseOnAfterAddItem(value);
    }
    #endregion

    /// <summary>
    /// Adds an object to the collection if it is a <see cref="MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see>.
    /// </summary>
    /// <param name="item">the object to be added.</param>
    public void Add(object item)
    {
      this.AddItem(item as vdAttrib);
    }
    /// <summary>
    /// Releases the collection and, if it has no Owner, removes all items from it.
    /// </summary>
    /// <remarks>
    /// Invoke the <b>RemoveAll</b> method to remove all items in the collection.
    /// </remarks>
    public override void Dispose()
    {
      base.Dispose();
      // An owned collection keeps its items, because the owner still refers to them. Only a
      // collection without an owner empties itself.
      if (this.Owner != null) return;
      this.RemoveAll();
    }
    #region RemoveAll
    /// <summary>
    /// Remove all the references from the collection.
    /// </summary>
    public   void RemoveAll()
    {
      if (mList == null) return;
      foreach (vdAttrib att in this)
      {
        // Only items this collection owns have their owner cleared and their handle reset to 0.
        // Items owned elsewhere are just dropped from both containers.
        if (att.Owner == this)
        {
          att.InternalSetOwner(null);
          att.Handle.InternalSetValue(0);
        }
      }
      mdictionary.Clear();
      mList.RemoveAll();
    }
    #endregion
		#region Remove
		/// <summary>
		/// Delete the vdAttrib object with <b>Owner</b>.
		/// </summary>
		/// <param name="Object">the reference of the vdPrimary that needs to be deleted.</param>
		/// <returns>If the the object was deleted or not</returns>
		public bool RemoveItem(vdAttrib Object)
		{
			// An item not found by Id returns false without changing anything.
			if (!FindItem(Object)) return false;
			mdictionary.Remove(Object.Id);
			bool attribRemoved=mList.RemoveItem(Object);
			// Ownership is cleared only if this collection was the owner and the list removal
			// succeeded.
			if (attribRemoved && Object.Owner == this)
			  Object.InternalSetOwner(null);
			return attribRemoved;
		}
		#endregion
		#region RemoveAt
		/// <summary>
		/// Delete the vdAttrib object with <b>Owner</b>.
		/// </summary>
		/// <param name="Index">the Index of the vdPrimary that needs to be deleted.</param>
		public void RemoveAt(int Index)
		{
      // Valid removal indexes are 0 to Count-1. The index is checked before any container changes,
      // so a bad index leaves both containers in step.
      if (!mList.IsValidRemoveIndex(Index))
      {
        throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
      }
      vdFigure o = this[Index];
      this.mdictionary.Remove(o.Id);
      if (o.Owner == this)
        o.InternalSetOwner(null);
      mList.RemoveAt(Index);
		}
		#endregion
		#region InsertAt
		/// <summary>
		/// insert an  Abject  in this collection at specific index location.
		/// </summary>
		/// <param name="Index"> index of the new Object ( 0 first ).</param>
		/// <param name="Object">the new <see cref="MiviTro.Professional.vdFigures.vdAttrib">Attrib</see> object that was added to the list. </param>
		public void InsertAt(int Index, vdAttrib Object)
		{
		  // Valid insert indexes are 0 to Count, so inserting at Count appends.
		  if (!mList.IsValidInsertIndex(Index))
		  {
		    throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
		  }
		  // A duplicate is ignored silently here, unlike AddItem, which reports it.
		  if (FindItem(Object)) return;

		  mdictionary.Add(Object.Id, Object);
		  mList.InsertAt(Index, Object);
		  // Ownership is taken only when the collection itself has an owner.
		  if (Owner != null)
		    Object.InternalSetOwner(this);
		  Object.SetDocument(this.Document, !this.IsDocumentRegister);
		}

    bool IvdCollectionMove.Move(int from, int to)
    {
      // Both indexes must be existing positions. The item is removed and then reinserted at "to"
      // in the shortened list. Membership does not change, so mdictionary is left as it is.
      if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to))
        return false;
      vdAttrib movedAttrib = this[from];
      mList.RemoveAt(from);
      mList.InsertAt(to, movedAttrib);
      return true;
    }
		#endregion
 		#region ChangeOrder
		/// <summary>
		/// Change the Draw Order of an Attrib.
		/// </summary>
		/// <param name="Object">the <see cref="MiviTro.Professional.vdFigures.vdAttrib">Attrib</see> to change order</param>
		/// <param name="ToBack">if true set the Object at the begin of the list, else set it on the end of the list.</param>
		public void ChangeOrder(vdAttrib Object,bool ToBack)
		{
      // The history is recorded before the reorder. The target position is 0 when the item goes to
      // the back and Count-1 when it goes to the front.
      ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : this.Count - 1, this);
			mList.ChangeOrder(Object,ToBack);
		}
		#endregion
		/// <summary>
		/// Compile fast index search (used in vd2 optimized).
		/// </summary>
		public void MakeIndexDictionary()
		{
			mList.MakeIndexDictionary();
		}
		/// <summary>
		/// Clear fast indexing dictionary.
		/// </summary>
		public void ClearIndexDictionary()
		{
			mList.ClearIndexDictionary();
		}
		#region swap
		/// <summary>
		/// Swap the position of an attrib.
		/// </summary>
		/// <param name="Object1">the first position.</param>
		/// <param name="Object2">the second position.</param>
		/// <returns></returns>
		public bool swap(vdAttrib Object1,vdAttrib Object2)
		{
		  return mList.Swap(Object1, Object2);
		}
		#endregion

    public override void Serialize(Serializer serializer)
    {
      base.Serialize(serializer);
      // The written count covers only items that are not Deleted, so it matches the number of
      // "_Item" entries that follow.
      int count = 0;
      foreach (vdPrimary item in this) if(!item.Deleted) count++;
      serializer.Serialize(count, "_Count");
      foreach (vdAttrib item in this) if(!item.Deleted) serializer.Serialize(item, "_Item");
    }
    public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
    {
      if (base.DeSerialize(deserializer, fieldname, value)) return true;
      if (fieldname == "_Item" && value != null)
      {
        // Loaded items go through AddItem, so duplicate checks, ownership and the document's add
        // events apply just as they do at run time.
        this.AddItem((vdAttrib)value);
        return true;
      }
      // Fields not handled above are passed to the underlying list.
      return this.mList.DeSerialize(deserializer, fieldname, value);
    }

    #region IvdObjectCollection Members
    public bool RemoveItem(object item)
    {
      return this.RemoveItem(item as vdAttrib);
    }

    public void AddItem(object value)
    {
      this.AddItem(value as vdAttrib);
    }

    public bool FindItem(object item)
    {
      return this.FindItem(item as vdAttrib);
    }

    object IvdObjectCollection.Item(int Index)
    {
      return this[Index];
    }

    public int GetObjectRealPosition(object item)
    {
      return mList.GetObjectRealPosition(item as vdAttrib);
    }

    public void InsertAt(int index, object item)
    {
      this.InsertAt(index, item as vdAttrib);
    }



    #endregion
    public override void GetTableDependecies(vdTableDependeciesArgs args)
    {
      base.GetTableDependecies(args);
      // The search stops as soon as any item reports the dependency.
      if (args.IsObjectFound) return;
      foreach (vdFigure item in this)
      {
        item.GetTableDependecies(args);
        if (args.IsObjectFound) break;
      }
    }

    /// <summary>
    /// A return of 0 means "not comparable". It comes back when Count is over a positive
    /// CompareCollectionLimit or when any child hash is 0.
    /// </summary>
    public int GetCompareHashCode()
    {
      if (Globals.CompareCollectionLimit > 0 && this.Count > Globals.CompareCollectionLimit)
        return 0;
      // The hash starts at 17 and each child is folded in as hash*31+child, so order matters. For
      // child hashes 5 and 7: 17*31+5=532, then 532*31+7=16499. Large values wrap around under the
      // default unchecked arithmetic.
      int hash = 17;
      for (int i = 0; i < this.Count; i++)
      {
        var child = this[i];
        var childHahCode = child.GetCompareHash();
        if (childHahCode == 0) return 0;
        hash = (hash * 31) + childHahCode;
      }

      return hash;
    }
  }
	#endregion
}

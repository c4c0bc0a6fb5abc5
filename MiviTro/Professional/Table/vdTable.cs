namespace MiviTro.Professional.Table
{
	using System;
	using System.Collections;
	using System.Runtime.InteropServices;
	using System.Collections.Generic;
	using MiviTro.Serialize;
	using MiviTro.Geometry;
	using MiviTro.Generics;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdObjects;

	#region vdTable

	/// <summary>
	/// <para>
	/// Creates a vdTable class. vdTable class is a collection of vdTableRecord class. 

	/// </para>
	/// </summary>
	/// <remarks>This class contains a list of the collection that associates 
	/// with the table.</remarks>
	/// <seealso cref="MiviTro.Professional.Table.vdTableRecord">vdTableRecord Class</seealso>
	[System.ComponentModel.TypeConverterAttribute("MiviTro.Serialize.GlobalizedExpandableObjectConverter")]
	[System.ComponentModel.Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor)), GlobalizedCategory("Collections")]
	[ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdTable)), Guid("0035CCA0-D5D9-4bca-AEDF-8469D7EE9099")]
	public class vdTable : vdObject,IEnumerable, IvdTable
	{
	    public const string classname = "vdTable";
		#region vdObject interface
		public override bool SupportUndoWrite
        {
            get
            {
                return false;
            }
        }
		#endregion

		#region Dictionary Managment
		/// <summary>
		/// Keeps the name dictionary in step when a record's name changes; the Id dictionary is
		/// left alone because the Id does not change. Add throws if newName is already a key.
		/// </summary>
		internal void DictRename(vdTableRecord obj, string oldname, string newName)
		{
			mdictionary.Remove(oldname);
			mdictionary.Add(newName, obj);
		}
		/// <summary>
		/// Sets owner and document before indexing. The name and Id dictionaries must both hold the
		/// record, or Contains(string) and Contains(record) disagree. A duplicate name or Id throws
		/// from Dictionary.Add.
		/// </summary>
		private void DictAdd(vdTableRecord obj)
		{
			obj.InternalSetOwner(this);
			obj.SetDocument(this.Document, !IsDocumentRegister);
			mdictionary.Add(obj.Name, obj);
			mdictionaryid.Add(obj.Id, obj);
		}
		/// <summary>
		/// Only clears the owner when this table owns the record, so a record already moved
		/// elsewhere keeps its new owner.
		/// </summary>
		private void DictRemove(vdTableRecord obj)
		{
			if (obj.Owner == this)
				obj.InternalSetOwner(null);
			mdictionary.Remove(obj.Name);
			mdictionaryid.Remove(obj.Id);
		}
		/// <summary>
		/// Releases ownership of every record this table owns, then empties both lookups. The list
		/// itself is left for the caller to clear.
		/// </summary>
		private void DictClear()
		{
			foreach (vdBaseObject data in this)
			{
				if (data.Owner == this)
					data.InternalSetOwner(null);
			}
			mdictionary.Clear();
			mdictionaryid.Clear();
		}
		#endregion
		/// <summary>
		/// A collection of vdTableRecord, all entities in vdTable belong to this list.
		/// </summary>
		/// <remarks>This list contains all entities beloging to vdTable.</remarks>
		private vdArray<vdTableRecord> mList = new vdArray<vdTableRecord>();
		/// <summary>
		/// Dictionary holding all entities in vdTable, this dictionary contains the Name and the Entity itself.
		/// </summary>
		/// <remarks>This dictionary contains the Entity name as a key.</remarks>
		private Dictionary<string, object> mdictionary = new Dictionary<string, object>(new MiviTro.Professional.vdCollections.vdStringEqualityComparer());
		/// <summary>
		/// Dictionary holding all entities in vdTable, this dictionary contains the Entity Id and the Entity itself.
		/// </summary>
		/// <remarks>This dictionary contains the Entity Id as a key.</remarks>
		private Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();

		/// <summary>
		/// Null means no explicit choice; ActiveTable then falls back to the first record.
		/// </summary>
		private vdTableRecord mActiveTable;
		private const string defaultTypeName = "Default";
		private string mTableName = defaultTypeName;

		public vdTable()
        {
		}
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="ItemTableName">Table name.</param>
		public vdTable(string ItemTableName): this()
        {
			// A null, empty or whitespace-only name becomes "Default", so TableName is never
			// empty.
			if (ItemTableName == null || ItemTableName.Trim() == "")
				ItemTableName = defaultTypeName;
			mTableName = ItemTableName;
		}
		/// <summary>
		/// Releases any resources allocated by the object.
		/// </summary>
		public override void Dispose()
        {
			// Records are only dropped when the table is not owned; an owned table leaves its
			// records in place.
			base.Dispose();
			if (Owner != null)
				return;
			RemoveAll();
		}
		/// <summary>
		/// Returns Table name.
		/// </summary>
		/// <returns>Table Name</returns>
		public override string ToString()
        {
            return TableName;
        }

		/// <summary>
		/// <para>
		/// Gets the number of items that contains this collection.
		/// </para>
		/// </summary>
		/// <value>Count</value>
		/// <remarks>Count property describes the number of entries in the collection.</remarks>
		public int Count
        {
			get
			{
				return mList.Count;
			}
		}
		/// <summary>
		/// Gets or sets the active table record.
		/// </summary>
		public vdTableRecord ActiveTable
        {
			get
			{
				// With no explicit active record, the first record is reported, so Serialize
				// writes a non-null ActiveTable whenever the table has records.
				if (mActiveTable == null && Count > 0)
					return this[0];
				return mActiveTable;
			}
			set
			{
				// A record that is not in this table is ignored without error; null clears the
				// choice.
				if (value == null || this.Contains(value))
					mActiveTable = value;
			}
		}
		/// <summary>
		/// See  vdTableRecord  for details.
		/// </summary>
		/// <remarks>	Table Name is used to identify the table in the database. In other words it describes the list of records
		/// the current Table instance contains.</remarks>
		public string TableName
        {
			get
			{
				return mTableName;
			}
		}
		/// <summary>
		/// Returns Record by index.
		/// </summary>
		/// <param name="index">Index.</param>
		/// <returns>The specified vdTableRecord.</returns>
		public vdTableRecord this[int index]
        {
			get
			{
				return mList[index];
			}
		}
		/// <summary>
		/// Returns record specified by Name. Returns a <see cref="MiviTro.Professional.Table.vdTableRecord">vdTableRecord</see> for the record that has the specified Name.
		/// <para>
		/// If no record with the corrent name is found then a new record with that name is create and added
		/// to this collection
		/// before its returned.
		/// </para>
		/// </summary>
		/// <param name="name">A string containing the name of the item to return from the collection.</param>
		/// <returns>A <see cref="MiviTro.Professional.Table.vdTableRecord">vdTableRecord</see> for the record that has the specified Name.</returns>
		public vdTableRecord this[string name]
        {
			// Reading by name creates and adds a missing record, so a lookup can change Count. Use
			// FindName to look up without adding.
			get
			{
				return Add(name);
			}
		}
		/// <summary>
		/// InternalSet the owner of this object.
		/// </summary>
		/// <param name="owner">Owner</param>
		public override void InternalSetOwner( vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// Children are owned by this table while it has an owner, and lose their owner when
			// the table is detached.
			vdBaseObject own = (owner == null) ? null : this;
			foreach (vdObject currobject in this)
			{
				currobject.InternalSetOwner(own);
			}
		}
		/// <summary>
		/// Set document.
		/// </summary>
		/// <param name="document">The document.</param>
		/// <param name="isDocumentUnregister">Whether the object is unregistered from the document.</param>
		/// <returns>True if it succeeds, false if it fails.</returns>
		internal override bool SetDocument(MiviTro.Professional.vdObjects.vdDocument document, bool isDocumentUnregister)
		{
			base.SetDocument(document, isDocumentUnregister);
			foreach (vdTableRecord currobject in this)
			{
				currobject.SetDocument(document, isDocumentUnregister);
			}
			return true;
		}
		/// <summary>
		/// The document may veto the add through RaiseOnAddItem; on a veto nothing is changed.
		/// Owner and document are set again after DictAdd, which already set them. The after-add
		/// event fires before the record is put in the list.
		/// </summary>
		private bool InternalAddItem( vdTableRecord value)
        {
			if (value == null)
				return false;
			// Events are only raised while this table is registered with a document.
			if (this.Document != null && (IsDocumentRegister && !this.Document.RaiseOnAddItem(value)))
				return false;
			this.DictAdd(value);
			value.InternalSetOwner(this);
			value.SetDocument(this.Document, !IsDocumentRegister);

			if (this.Document != null && IsDocumentRegister)
			{
				this.Document.RaiseOnAfterAddItem(value);
			}

			// Added to the list last, so a duplicate name or Id throwing from DictAdd leaves the
			// list unchanged.
			return mList.AddItem(value);
		}
		/// <summary>
		/// Adds a specified record
		/// </summary>
		/// <param name="item">Record object to add.</param>
		/// <returns>True if succeeded.</returns>
		public bool AddItem(vdTableRecord item)
		{
			if (item == null)
				return false;

			// Re-adding the same record succeeds with no change; a different record with a taken
			// name is refused.
			if (this.Contains(item))
				return true;
			if (this.Contains(item.Name))
				return false;

			if (!InternalAddItem(item))
				return false;
			return true;
		}
		/// <summary>
		/// Adds a specified record.Object must be of type <see cref="MiviTro.Professional.Table.vdTableRecord">vdTableRecord</see>.
		/// </summary>
		/// <param name="item">Record to add.</param>
		public void Add(object item)
        {
			// A non-record argument becomes null and is ignored without error.
			this.AddItem(item as vdTableRecord);
		}
		/// <summary>
		/// Checks if the collection contains a record by the specific String(name) which is Record.Name in  vdTableRecord .
		/// </summary>
		/// <param name="name">A string containing the name of the record for which to search.</param>
		/// <returns>Returns true if the record with the specified name is in this collection or false if the name does
		/// not reference a record in this collection.</returns>
		/// <remarks>Use this method to test if a record in the drawing is already defined by its name.</remarks>
		public bool Contains(string name)
		{
			// Name matching uses vdStringEqualityComparer, so it follows that comparer's rules,
			// not ordinal equality.
			return mdictionary.ContainsKey(name);
		}
		/// <summary>
		/// Checks if the collection contains specified Record in  vdTableRecord.
		/// </summary>
		/// <param name="item">Record for which to search.</param>
		/// <returns>Returns true if the record is in this collection or false if it
		/// is not in this collection.</returns>
		/// <remarks>Use this method to test if a record is alread defined.</remarks>
		public bool Contains(vdTableRecord item)
		{
			if (item == null)
				return false;
			// Membership is by Id, not by reference or name.
			return this.mdictionaryid.ContainsKey(item.Id);
		}
		/// <summary>
		/// Gets the index of record in collection. The index is an integer value from 0 to Count-1.
		/// </summary>
		/// <param name="item">The specified Record.</param>
		/// <returns>Index of record.</returns>
		public int GetItemPosition(vdTableRecord item)
		{
			// Returns -1 when the record is not a member, without searching the list.
			if (!Contains(item))
				return -1;
			return this.mList.GetObjectRealPosition(item);
		}
		/// <summary>
		/// Finds record by the name specified by parameter.
		/// </summary>
		/// <param name="name">Record Name.</param>
		/// <returns>vdTableRecord</returns>
		public vdTableRecord FindName(string name)
        {
			if (this.mdictionary.ContainsKey(name))
				return this.mdictionary[name] as vdTableRecord;
			return null;
		}
		/// <summary>
		/// Adds a record with a certain name to collection.If a record with same name is already added, 
		/// it will be returned, otherwise a new record is created, added to collection.
		/// </summary>
		/// <param name="name">Name of the record</param>
		/// <returns>The record</returns>
		public vdTableRecord Add(string name)
		{
			// An existing record with this name is returned as it is; no second record is created.
			vdTableRecord item = this.FindName(name);
			if (item != null)
				return item;

			item = new vdTableRecord(name);

			// Returns null when the document vetoes the add.
			if (!InternalAddItem(item))
				return null;

			return item;
		}

		

		/// <summary>
		/// Removes all records from this collection.
		/// </summary>
		/// <remarks>Use this method to remove all records.</remarks>
		public void RemoveAll()
		{
			if (mList == null)
				return;
			// Only records this table owns are removed from the document handle table; records
			// owned elsewhere stay registered.
			foreach (vdTableRecord data in this)
			{
				if (data.Owner == this)
					if (Document != null)
						Document.RemoveObjectFromHandleTable(data);
			}
			// Dictionaries are cleared before the list, because DictClear walks the list to
			// release ownership.
			DictClear();
			mList.RemoveAll();
		}

		/// <summary>
		/// Removes a specific  vdTableRecord  item.
		/// </summary>
		/// <param name="Object">vdTableRecord to remove.</param>
		/// <returns>True if succeeded.</returns>
		public bool RemoveItem(vdTableRecord Object)
		{
			if (!Contains(Object))
				return false;
			// Leaves the handle table first, then the lookups, then the list.
			if (Document != null)
				Document.RemoveObjectFromHandleTable(Object);

			DictRemove(Object);
			return mList.RemoveItem(Object);
		}
		/// <summary>
		/// Serialize this object with the specified serializer. The serializer will used
		/// to serialize each class member. See online community for more details.
		/// </summary>
		/// <param name="serializer">Serializer to be used.</param>
		public override void Serialize(Serializer serializer)
        {
			base.Serialize(serializer);
			// Order written: name, count, each record, then active record. DeSerialize relies on
			// the field names.
			serializer.Serialize(mTableName, "TableName");
			serializer.Serialize(Count, "_Count");
			foreach (vdTableRecord data in this)
			{
				serializer.Serialize(data, "_Item");
			}
			// Written by reference; on load the setter ignores it unless the record was already
			// added through "_Item".
			serializer.Serialize(ActiveTable, "ActiveTable");
		}
		/// <summary>
		/// DeSerialize with the specified serializer.
		/// </summary>
		/// <param name="deserializer">The deserializer.</param>
		/// <param name="fieldname">The fieldname.</param>
		/// <param name="value">Value.</param>
		/// <returns>True if it succeeds, false if it fails.</returns>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;

			// Fields the base and this table do not recognise go on to the list's own
			// deserializer.
			if (fieldname == "TableName")
				mTableName = (string)value;
			else if (fieldname == "ActiveTable")
				ActiveTable = (vdTableRecord)value;
			else if (fieldname == "_Item" && value != null)
			{
				// Loaded records go through InternalAddItem, so the document may veto them and the
				// add events fire.
				InternalAddItem((vdTableRecord)value);
				return true;
			}
			else
				return mList.DeSerialize(deserializer, fieldname, value);
			return true;
		}
		#region Browsable(false)
		/// <summary>
		/// Gets the enumerator. Implementation of  IEnumerable .
		/// </summary>
		/// <returns>An IEnumerator</returns>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}
		/// <summary>
		/// Gets the items.
		/// </summary>
		/// <value>Column items</value>
		[System.ComponentModel.Browsable(true)]
		public vdArray<vdTableRecord> Items
		{
			get
			{
				return mList;
			} 
		}
		#endregion 

		/// <summary>
		/// Copies exactly Count items from the backing array, which may be larger than Count.
		/// </summary>
		internal vdTableRecord[] GetArrayItems()
		{
			vdTableRecord[] items = Array.CreateInstance(typeof(vdTableRecord), Count) as vdTableRecord[];
			Array.Copy(mList.ArrayItems, items, Count);
			return items;
		}
	}

	#endregion
}

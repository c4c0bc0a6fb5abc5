namespace MiviTro.Professional.Table
{
	using System;
	using System.Collections;
	using System.Collections.Generic;

	using System.Runtime.InteropServices;
	using MiviTro.Serialize;
	using MiviTro.Geometry;
	using MiviTro.Generics;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdObjects;

	#region vdTables
	/// <summary>
	/// Collection of vdTable.
	/// </summary>
	[System.ComponentModel.TypeConverterAttribute("MiviTro.Serialize.GlobalizedExpandableObjectConverter")]
	[System.ComponentModel.Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor)), GlobalizedCategory("Collections")]
	[ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdTables)), Guid("DA0C4E84-B463-4f2f-820C-F25AF4A41170")]
	public class vdTables : vdObject,IEnumerable, IvdTables
	{
	    public const string classname = "vdTables";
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
		/// Changes only the name key. The Id key stays.
		/// </summary>
		internal void DictRename(vdTable obj, string oldname, string newName)
		{
			mdictionary.Remove(oldname);
			mdictionary.Add(newName, obj);
		}
		/// <summary>
		/// Tables are keyed by TableName, which the vdTable constructor never leaves empty.
		/// </summary>
		private void DictAdd(vdTable obj)
		{
			obj.InternalSetOwner(this);
			obj.SetDocument(this.Document,!IsDocumentRegister);
			mdictionary.Add(obj.TableName, obj);
			mdictionaryid.Add(obj.Id, obj);
		}
		/// <summary>
		/// Only releases ownership when this collection is the owner.
		/// </summary>
		private void DictRemove(vdTable obj)
		{
			if (obj.Owner == this)
				obj.InternalSetOwner(null);
			mdictionary.Remove(obj.TableName);
			mdictionaryid.Remove(obj.Id);
		}
		/// <summary>
		/// Releases owned tables and empties both lookups; the list is cleared by the caller.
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
		/// Returns Count and "Items"
		/// </summary>
		/// <returns>Count and "Items"</returns>
		public override string ToString()
        {
            return Count.ToString()+" Items";
        }
		private vdArray<vdTable> mList = new vdArray<vdTable>();
		private Dictionary<string, object> mdictionary = new Dictionary<string, object>(new MiviTro.Professional.vdCollections.vdStringEqualityComparer());
		private Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();

		public vdTables()
        {
		}
		/// <summary>
		/// Releases any resources allocated by the object.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			if (Owner != null)
				return;
			RemoveAll();
		}
		/// <summary>
		/// InternalSet the owner of this object.
		/// </summary>
		/// <param name="owner">Owner</param>
		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// Owned tables follow this collection: owned while it is owned, released when it is
			// detached.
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
			foreach (vdTable currobject in this)
			{
				currobject.SetDocument(document, isDocumentUnregister);
			}
			return true;
		}

		#region IEnumerable Members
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
		/// Returns Table by index.
		/// </summary>
		/// <param name="index">Index.</param>
		/// <returns>Table</returns>
		public vdTable this[int index]
        {
			get
			{
				return mList[index];
			}
		}
		/// <summary>
		/// Returns Table specified by TableName. Return a vdTable for the Table that has the specified Name.
		/// If no Table with the corrent TableName is found then a new Table with that TableName is created and added
		/// to this collection before its returned.
		/// </summary>
		/// <param name="TableName">A string containing the name of the Table for which to search.</param>
		/// <returns>A Table Object that has the specified Name.</returns>
		public vdTable this[string TableName]
		{
			// A lookup by name creates and adds a missing table; use Find to avoid adding.
			get
			{
				return Add(TableName);
			}
		}
		#endregion

		/// <summary>
		/// The document may veto the add through RaiseOnAddItem. Events are only raised while
		/// registered. The after-add event fires before the table is put in the list.
		/// </summary>
		private bool InternalAddItem( vdTable item)
        {
			if (item == null)
				return false;
			if (this.Document != null && (this.IsDocumentRegister && !this.Document.RaiseOnAddItem(item)))
				return false;
			this.DictAdd(item);
			item.InternalSetOwner(this);
			item.SetDocument(this.Document, !IsDocumentRegister); 
			if (this.Document != null && this.IsDocumentRegister)
			{
				this.Document.RaiseOnAfterAddItem(item);
			}
			// Added to the list last, so a duplicate key throwing from DictAdd leaves the list
			// unchanged.
			return this.mList.AddItem(item);
		}
	   
		/// <summary>
		/// Adds a specified Table. It must be vdTable.
		/// </summary>
		/// <param name="item">Object to be added.</param>
		public void Add(object item)
        {
			// Unlike vdTable.AddItem, this skips the duplicate checks, so a second table with a
			// used name or Id throws from Dictionary.Add. Non-vdTable objects are ignored.
			InternalAddItem(item as vdTable);
		}
		/// <summary>
		/// Checks if the collection contains a table by the specific String(TableName) which is Table.TableName in  vdTable .
		/// </summary>
		/// <param name="TableName">A string containing the name of the table for which to search.</param>
		/// <returns>Returns true if the table with the specified name is in this collection or false if the name does
		/// not reference a table in this collection.</returns>
		/// <remarks>Use this method to test if a table in the drawing is already defined by its name.</remarks>
		public bool Contains(string TableName)
		{
			return this.mdictionary.ContainsKey(TableName);
		}
		/// <summary>
		/// Finds a table by its name.
		/// </summary>
		/// <param name="TableName">The specified name.</param>
		/// <returns>Table</returns>
		public vdTable Find(string TableName)
        {
			if (this.mdictionary.ContainsKey(TableName))
				return this.mdictionary[TableName] as vdTable;
			return null;
		}
		/// <summary>
		/// Adds a record to the specified table, creating the table and the record if they do not exist.
		/// </summary>
		/// <param name="TableName">Table Name.</param>
		/// <param name="RecordName">Record Name.</param>
		/// <returns>vdTableRecord</returns>
		public vdTableRecord AddTableRecord(string TableName, string RecordName)
        {
			// Creates the table if needed. Null only when the document vetoes the add.
			vdTable tbl=Add(TableName);
			if (tbl == null)
				return null;
			return tbl.Add(RecordName);
		}
		/// <summary>
		/// Gets the specified table record.
		/// </summary>
		/// <param name="TableName">Table Name.</param>
		/// <param name="RecordName">Record Name.</param>
		/// <returns>vdTableRecord</returns>
		public vdTableRecord GetTableRecord(string TableName, string RecordName)
        {
			// Read-only path: creates neither table nor record.
			vdTable tbl = Find(TableName);
			if (tbl == null)
				return null;
			return tbl.FindName(RecordName);
		}		
		/// <summary>
		/// Adds a Table with a certain name to collection.If a Table with same name is already added, 
		/// it will be returned, otherwise a new Table is created, added to collection.
		/// </summary>
		/// <param name="TableName">Name of the Table.</param>
		/// <returns>Table</returns>
		public vdTable Add(string TableName)
		{
			vdTable item = this.Find(TableName);
			if (item != null)
				return item;
			// A null or blank name makes a table named "Default", so the lookup is repeated
			// with the name the new table actually got.
			item = new vdTable(TableName);
			vdTable existing = this.Find(item.TableName);
			if (existing != null)
				return existing;

			if (!InternalAddItem(item))
				return null;
			return item;
		}
		/// <summary>
		/// Removes all Tables from this collection.
		/// </summary>
		/// <remarks>Use this method to remove all Tables.</remarks>
		public void RemoveAll()
		{
			if (mList == null)
				return;
			// Owned tables are emptied first so their records also leave the handle table, then
			// the table itself leaves.
			foreach (vdTable data in this)
			{
				if (data.Owner == this)
				{
					data.RemoveAll();
					if (Document != null)
						Document.RemoveObjectFromHandleTable(data);
				}
			}
			// Dictionaries are cleared before the list because DictClear walks the list.
			DictClear();
			mList.RemoveAll();
		}
		/// <summary>
		/// Removes a specific  vdTable  item by its TableName.
		/// </summary>
		/// <param name="TableName">vdTable to remove.</param>
		/// <returns>true if succeeded.</returns>
		public bool RemoveItem(string TableName)
		{
			if (!this.Contains(TableName))
				return false;

			// Also guards against a name mapped to an object that is not a vdTable.
			vdTable item = this.Find(TableName);
			if (item == null)
				return false;

			if (Document != null)
				Document.RemoveObjectFromHandleTable(item);

			DictRemove(item);
			return mList.RemoveItem(item);
		}
		/// <summary>
		/// Serialize this object with the specified serializer. The serializer will used
		/// to serialize each class member. See online community for more details.
		/// </summary>
		/// <param name="serializer">Serializer to be used.</param>
		public override void Serialize(Serializer serializer)
        {
			base.Serialize(serializer);
			serializer.Serialize(Count, "_Count");
			foreach (vdTable data in this)
			{
				serializer.Serialize(data, "_Item");
			}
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

			// Loaded tables pass through InternalAddItem, so a document veto drops them and events
			// fire.
			if (fieldname == "_Item" && value != null)
			{
				InternalAddItem((vdTable)value);
				return true;
			}
			else
				return mList.DeSerialize(deserializer, fieldname, value);
		}
		/// <summary>
		/// Gets the enumerator. Implementation of  IEnumerable .
		/// </summary>
		/// <returns>An IEnumerator</returns>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		/// <summary>
		/// Owned tables are removed while they still belong to this collection, then the owner is
		/// cleared so that Dispose goes on to RemoveAll instead of returning early.
		/// </summary>
		internal void Disconect()
		{
			RemoveAll();
			InternalSetOwner(null);
			Dispose();
		}
	}
	#endregion
}

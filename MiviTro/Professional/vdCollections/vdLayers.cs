using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Generics;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Professional.vdCollections;
using System.Reflection;
namespace MiviTro.Professional.vdCollections
{
	/// <summary>
	/// <para>Provides a collection of layers.</para>
	/// <para>(See Also: <see cref="vdLayer">vdLayers,</see>  <see cref="vdLayersGroup">vdLayersGroup</see>, <see cref="vdLayersFilter">vdLayersFilter</see> and <see cref="vdDocument">vdDocument.Layers</see>)</para>
	/// </summary>
	/// <seealso cref="vdLayer">vdLayer class</seealso>
	/// <seealso cref="vdLayersGroup">vdLayersGroup class</seealso>
	/// <seealso cref="vdLayersFilter">vdLayersFilter class</seealso>
	[Guid("8E297577-9AB7-47B7-AF58-FE65475FCAF4")]
	[ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayers))]
	[GlobalizedCategory("Collections")]
	[ComVisible(true)]
	[System.ComponentModel.EditorAttribute(typeof(MiviTro.Generics.vdCollectionDialogEditor),typeof(System.Drawing.Design.UITypeEditor))]
	[System.ComponentModel.TypeConverter]
	public   sealed class vdLayers : MiviTro.Professional.vdObjects.vdBaseObject ,System.Collections.IEnumerable,IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IvdLayers, IvdCollectionMove, IvdClearEraseItems, IgrLayers
	{
	    public const string classname = "vdLayers";
		[System.ComponentModel.Browsable(false)]
		public Type ItemType
		{
			get
			{
				return typeof(vdLayer);
			}
		}

		/// <summary>
		/// Name lookup goes through vdStringEqualityComparer, so whether two names count as the
		/// same is decided by that comparer, not by ordinal string equality. The name and id maps
		/// must hold exactly the layers in mList.
		/// </summary>
		Dictionary<string,Object> mdictionary =new Dictionary<string, Object>(new vdStringEqualityComparer());
		Dictionary<int,Object>  mdictionaryid =new Dictionary<int, Object>();

		/// <summary>
		/// Only the name map changes here, since the id stays the same. Add throws if newName is
		/// already a key, so the caller must check that the new name is free.
		/// </summary>
		internal void DictRename(vdLayer obj, string oldname,string newName)
		{
			mdictionary.Remove(oldname);
			mdictionary.Add(newName,obj);
		}

		/// <summary>
		/// Both Add calls throw on a duplicate name or id, so callers must rule out duplicates
		/// first. If the id Add throws, the name entry has already been stored.
		/// </summary>
		private void DictAdd(vdLayer obj)
		{
			mdictionary.Add(obj.Name,obj);
			mdictionaryid.Add(obj.Id,obj);
		}

		private void DictRemove(vdLayer obj)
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
		/// The cached default layer "0". It is set to null whenever the list is cleared and rebuilt
		/// lazily by EnsureDefault.
		/// </summary>
		vdLayer mStandard = null;
        
        /// <summary>
        /// Add a resolve property 
        /// </summary>
        /// <param name="_ObjectOfProperty">The object that this property supposituon owns it and its typeowner of this property</param>
        /// <param name="_PropertyName">the property name to load</param>
        /// <param name="_TableName">the name of the table</param>
        public void AddResolveProperty(Object _ObjectOfProperty, String _PropertyName, String _TableName)
        {
            resolvelist.AddItem(new resolveproperty(_ObjectOfProperty, _PropertyName, _TableName));
        }

        /// <summary>
        /// Reseolve the properties of this table and set the resonable table foreach property
        /// </summary>
        public void ResolveProperties()
        {
            foreach (resolveproperty prop in resolvelist)
            {
                PropertyInfo p = prop.ObjectOfProperty.GetType().GetProperty(prop.PropertyName);
                if (p != null)
                {
                    String Name = prop.TableName;
                    // An invalid table name is swapped for a fresh generated name, so the
                    // reference still gets its own new layer.
                    if (!MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(Name)) //non valid name see InvalidTablename exception for details
                    {
                        Name = getUniqueTableName("FenberelFix_");
                    }
                    // A failed SetValue only writes a console message. The loop goes on with the
                    // remaining entries.
                    try
                    {
                        p.SetValue(prop.ObjectOfProperty, Add(Name), null);
                    }
                    catch
                    {
                        System.Console.WriteLine("Wrong resolving property");
                    }
                }
            }
            resolvelist.RemoveAll();
        }

        // return a not existing unique name
        public string getUniqueTableName(String prefix)
        {
            String guid = System.Guid.NewGuid().ToString();
            int cnt = 0;
            string Name;
            do
            {
                cnt++;
                Name = prefix + cnt.ToString() + "_" + guid;
            } while (FindName(Name) != null);
            return Name;
        }

		/// <summary>
		/// Returns a sorted array of the layers that are not deleted and are visible on forms
		/// </summary>
		public System.Array GetNotDeletedItemsAndVisibleOnForms()
		{
			int visibleCount = 0;
			foreach(vdLayer el in this)
			{
				if(!el.Deleted && el.VisibleOnForms)
					visibleCount++;
			}
			System.Array items = System.Array.CreateInstance(typeof(vdLayer), visibleCount);
			visibleCount = 0;
			foreach(vdLayer el in this)
			{
				if(!el.Deleted && el.VisibleOnForms)
				{
					items.SetValue(el, visibleCount);
					visibleCount++;
				}
			}
			System.Array.Sort(items);
			return items;
		}

		/// <summary>
		/// Returns an array of the layers that are not deleted
		/// </summary>
		public System.Array GetNotDeletedItems()
		{
			int liveCount = 0;
			foreach(vdLayer el in this)
			{
				if(!el.Deleted)
					liveCount++;
			}
			System.Array items = System.Array.CreateInstance(typeof(vdLayer), liveCount);
			liveCount = 0;
			foreach(vdLayer el in this)
			{
				if(!el.Deleted)
				{
					items.SetValue(el, liveCount);
					liveCount++;
				}
			}
			return items;
		}

		/// <summary>
		/// Get the default layer "0" of the collection
		/// </summary>
		public vdLayer Standard
		{
			// This getter can add a layer "0" to the collection, or set Deleted back to false on
			// an existing one, so reading it can change the collection.
			get
			{
				EnsureDefault(ref mStandard);
				return mStandard;
			}
		}

		/// <summary>
		/// Returns true if the passed object is the default layer
		/// </summary>
		public bool IsDefault(vdPrimary obj)
		{
			// This is a reference comparison against the cached field only. It returns false until
			// Standard or EnsureDefaults has filled mStandard.
			return (object)obj == (object)mStandard;
		}

		/// <summary>
		/// A cached layer owned by this collection is kept, and only Deleted is cleared on it.
		/// Otherwise an existing layer named "0" is reused, or a new layer "0" is created with
		/// document defaults and added.
		/// </summary>
		private void EnsureDefault(ref vdLayer item)
		{
			if(item != null && (object)item.Owner == (object)this)
			{
				if(item.Deleted)
					item.Deleted = false;
				return;
			}
			// A non-null item that is still found by id here is kept as it is, even though this
			// collection does not own it.
			if(item == null || !FindItem(item))
			{
				vdLayer existing = FindName("0");
				if(existing != null)
				{
					item = existing;
				}
				else
				{
					item = new vdLayer();
					item.SetUnRegisterDocument(Document);
					item.setDocumentDefaults();
					item.Name = "0";
					AddItem(item);
				}
			}
			if(item.Deleted)
				item.Deleted = false;
		}

		public override string ToString()
		{
			int j=0;
			foreach(vdLayer el in this)
				if(el.VisibleOnForms && !el.Deleted)
					j++;
			return j.ToString()+" Items";
		}

        public MiviTro.Generics.IListPosition ListPosition
        {
            get { return mList; }
        }

		MiviTro.Generics.vdArray<resolveproperty> resolvelist = new MiviTro.Generics.vdArray<resolveproperty>(); // resolve properties list

		MiviTro.Generics.vdArray<vdLayer> mList = new MiviTro.Generics.vdArray<vdLayer>();

		public vdLayers()
		{
		}

		/// <summary>
		/// Items are removed and sub-collections disposed only when the collection has no owner. An
		/// owned collection is cleaned up through its owner.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			if(Owner!=null)
				return ;
			RemoveAll();
			LayersGroups.Dispose();
			LayersFilters.Dispose();
		}
		/// <summary>
		/// Remove non referenced layers and return the number of removed layers
		/// </summary>
		public int Purge() 
		{
			int purgedCount = 0;

			MiviTro.Professional.vdPrimaries.vdTableDependeciesArgs arg = new MiviTro.Professional.vdPrimaries.vdTableDependeciesArgs(null, MiviTro.Professional.vdPrimaries.vdTableDependeciesArgs.TableTypes.Layers);
			Document.GetUnUsedTables(arg);

			foreach (vdObjects.vdPrimary tbl in arg.Layers)
			{
				tbl.InternalDeleteNoCheck();
				purgedCount++;
			}
			
			// The args object is disposed only after the loop has finished with arg.Layers.
			arg.Dispose();

			return purgedCount;
		}

		/// <summary>
		/// The default layer is ensured before the queued references are resolved, so layer "0"
		/// exists first. Resolving may add more layers by name.
		/// </summary>
		public void EnsureDefaults()
		{
			{ EnsureDefault( ref mStandard); }
			ResolveProperties();
		}

		public void InitDefaults(vdDocument document)
		{
			// The document must be set first, because EnsureDefault uses Document when it creates
			// layer "0".
			SetDocument(document,false);
			EnsureDefaults();
		}
		/// <summary>
		/// Get the number of items in this collection
		/// </summary>
		public int Count 
		{
			get 
			{
				return mList.Count;
			}
		}
		/// <summary>
		/// Get the layer from the collection
		/// </summary>
		[System.Runtime.CompilerServices.IndexerNameAttribute("Indexer")]
		public vdLayer this[int index] 
		{
			get 
			{
				return (vdLayer)mList[index];
			}
		}
		/// <summary>
		/// Get the last layer of the collection
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public vdLayer Last
		{
			get
			{
		          if(Count==0)
                     return null;
					return (vdLayer)this[Count-1];;
			}
		}

		vdLayersGroups mLayersGroups;

		/// <summary>
		/// LayerGroup are data structure which implements tree structure of the layers in a document, each group ha a parent group except the documents root group which hase null as parent
		/// </summary>
		public vdLayersGroups LayersGroups
		{
			// This is created on first access. Serialize checks the field rather than this
			// property, so a sub-collection that was never touched is not written.
			get
			{
				if(mLayersGroups==null)
				{
					mLayersGroups=new vdLayersGroups();
				}
				return mLayersGroups;
			}
		}

		vdLayersFilters mLayersFilters;
		
		/// <summary>
		/// LayerFilter is a filter structure applied to layers 
		/// </summary>
		public vdLayersFilters LayersFilters
		{
			get
			{
				if(mLayersFilters==null)
				{
					mLayersFilters=new vdLayersFilters();
				}
				return mLayersFilters;
			}
		}

        /// <summary>
        /// Get references on group from filters and from layer groups
        /// </summary>
        public vdArray<vdPrimary> GetGroupReferences(vdPrimary group)
        {
            vdArray<vdPrimary> list=new MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary>();
            // This is a shallow check that collects only groups and filters whose GroupOwner
            // equals the given group directly.
            foreach (vdLayersGroup grp in this.LayersGroups)
            {
                if (grp.GroupOwner != null && grp.GroupOwner.Equals(group))
                    list.AddItem(grp);    
            }
            foreach (vdLayersFilter grp in this.LayersFilters)
            {
                if (grp.GroupOwner != null && grp.GroupOwner.Equals(group))
                    list.AddItem(grp);
            }
            return list;
        }
		/// <summary>
		/// Returns the enumerator for this collection
		/// </summary>
		public System.Collections.IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		/// <summary>
		/// Returns true if <see cref="vdLayer">vdLayer</see> exists in this collection.
		/// </summary>
		/// <param name="item">A <see cref="vdLayer">vdLayer</see>.</param>
		/// <returns>true if <see cref="vdLayer">vdLayer</see> exists in this collection.</returns>
		public bool FindItem(vdLayer item)
		{
			// Membership is checked by Id, so two different instances with the same Id count as
			// the same item.
			if(item==null)
				return false;
			return mdictionaryid.ContainsKey(item.Id);
		}

		public vdLayer FindFromId(int id)
		{
			if(!mdictionaryid.ContainsKey(id))
                return null;
			return mdictionaryid[id] as vdLayer;
		}

		
		/// <summary>
		/// The steps run in this order: null check, optional duplicate check, document veto, then
		/// insert into the maps and the list. A veto from RaiseOnAddItem leaves everything
		/// unchanged.
		/// </summary>
		bool InternalAddItem(vdLayer value, bool checkExist)
		{
			if(value== null)
				return false;
			if(checkExist)
			{
				if(FindItem(value))
				{
					MiviTro.Professional.Exceptions.DublicateItemInCollection.Execute(value, Document);
					return false;
				}
			}
			if (Document != null && this.IsDocumentRegister)
			{
				if (!Document.RaiseOnAddItem(value))
					return false;
			}
			DictAdd(value);
			return mList.AddItem(value);
		}

		/// <summary>
		/// This is true only when the collection is the document's own Layers table.
		/// </summary>
		bool IsDocumentDefaultTable
		{
			get
			{
				return (Document != null && this == Document.Layers);
			}
		}
		/// <summary>
		/// Adds the <see cref="vdLayer">vdLayer</see> object to this collection.
		/// </summary>
		public void AddItem(vdLayer value)
		{
			if(value==null)
				return;

			// A name that is already present is never added a second time. In the document's own
			// table, the existing layer takes the incoming layer's properties and handle. Either
			// way, the existing layer is undeleted.
			vdLayer existing = FindName(value.Name);
			if (existing != null)
			{
				if (IsDocumentDefaultTable && existing != value) //if the table is the default table we merge the two tables and report old on new mapping
				{
					existing.MatchProperties(value, Document);
					existing.SetNewHandle(value);
				}
				if (existing.Deleted)
					existing.Deleted = false;
				return;
			}

			if (!InternalAddItem(value,true))
				return;

			// The owner is set only when this collection itself has an owner. Unowned collections
			// leave item ownership unchanged.
			if(Owner!=null)
				value.InternalSetOwner(this);
			value.SetDocument(Document, !this.IsDocumentRegister);

			// A history entry for "Deleted" is recorded for the new item, paired with the value
			// true.
			if(Document!=null)
				value.AddHistoryEx("Deleted", true);
			if (Document != null && this.IsDocumentRegister)
			{
				Document.RaiseOnAfterAddItem(value);
			}
		}

		public void Add(object item)
		{
			this.AddItem(item as MiviTro.Professional.vdPrimaries.vdLayer);
		}
		/// <summary>
		/// Removes all <see cref="vdLayer">vdLayer</see> objects
		/// </summary>
		public void RemoveAll()
		{
			if(mList==null)
				return;
			// A layer owned by this collection loses its owner and has its handle set to 0. Layers
			// owned elsewhere are left as they are.
			foreach(vdLayer el in this)
			{
				if(el.Owner==this)
				{
					el.InternalSetOwner(null);
					el.Handle.InternalSetValue(0);
				}
			}
			DictClear();
			mList.RemoveAll();
			// The cache is cleared along with the list, and the next call to Standard adds layer
			// "0" again.
			mStandard=null;
			LayersGroups.RemoveAll();
			LayersFilters.RemoveAll();
		}
		/// <summary>
		/// Removes a <see cref="vdLayer">vdLayer</see>.
		/// </summary>
		/// <param name="Object">Layer to be removed.</param>
		public bool RemoveItem(vdLayer Object)
		{
			// A layer that is not found by Id returns false with nothing changed. The layer is
			// also removed from the layer groups.
			if(!FindItem(Object))
				return false;
			DictRemove(Object);
			bool er = mList.RemoveItem(Object);
			if(er && Object.Owner==this)
			{
				Object.InternalSetOwner(null);
			}
			LayersGroups.RemoveLayer(Object);
			return er;
		}

		/// <summary>
		/// Removes <see cref="vdLayer">vdLayer</see> at a given index.
		/// </summary>
		/// <param name="Index">Index at which the entity is to be removed.</param>
		public void RemoveAt(int Index)
		{
   
			// This throws when the index is out of range, unlike Move, which returns false.
			if (!mList.IsValidRemoveIndex(Index))
				throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
			vdLayer oldLayer = (vdLayer)this[Index];
			DictRemove(oldLayer);
			if(oldLayer.Owner==this)
			{
				oldLayer.InternalSetOwner(null);
			}
			mList.RemoveAt(Index);
			LayersGroups.RemoveLayer(oldLayer);
		}
		/// <summary>
		/// Inserts an <see cref="vdLayer">vdLayer</see> at a given index.
		/// </summary>
		/// <param name="Index">Index at which the entity is to be inserted.</param>
		/// <param name="Object"><see cref="vdLayer">Layer</see> to be inserted.</param>
		public void InsertAt(int Index, vdLayer Object)
		{
			// Unlike AddItem, this skips the name check and the document add events. A layer whose
			// name is already present makes DictAdd throw.
			if (!mList.IsValidInsertIndex(Index))
				throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
			if (FindItem(Object))
				return;
			DictAdd(Object);
			mList.InsertAt(Index,Object);
			if(this.Owner!=null)
				Object.InternalSetOwner(this);
			Object.SetDocument(Document, !this.IsDocumentRegister);
		}
        /// <summary>
        /// Moves an <see cref="vdLayer">vdLayer</see> at a given index to a new index.
        /// </summary>
        /// <param name="from">Index of object to be moved.</param>
        /// <param name="to">Index at which the object is to be moved.</param>
		bool IvdCollectionMove.Move(int from, int to)
		{
			// Both indexes must be valid existing positions. The name and id maps do not change,
			// because only the position moves.
			if(!mList.IsValidIndex(from) || !mList.IsValidIndex(to) )
				return false;
			vdLayer lay = this[from];
			mList.RemoveAt(from);
			mList.InsertAt(to, lay);
			return true;
		}
		/// <summary>
		/// Changes the display or draw order of a <see cref="vdLayer">layer</see>.
		/// </summary>
		public void ChangeOrder(vdLayer Object, bool ToBack)
		{
			// The position history is recorded before the move. The index it records is 0 when the
			// layer goes to the back and Count - 1 when it goes to the front.
			ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : this.Count - 1, this);
			mList.ChangeOrder(Object,ToBack);
			
		}

		/// <summary>
		/// Create an inner index Dictionary for faster Search
		/// Use it uppon load
		/// </summary>
		public void MakeIndexDictionary()
		{
			mList.MakeIndexDictionary();
		}
		/// <summary>
		/// Clear the inner index Dictionary
		/// Use it uppon load
		/// </summary>
		public void ClearIndexDictionary()
		{
			mList.ClearIndexDictionary();
		}
		/// <summary>
		/// Swaps Layers1 with Layers2
		/// </summary>
		/// <param name="Object1">A layer.</param>
		/// <param name="Object2">A Layer</param>
		public bool swap(vdLayer Object1, vdLayer Object2)
		{
			return mList.Swap(Object1,Object2);
		}
		/// <summary>
		/// Insert a copy of specific layer or returns if the specific layer exists
		/// </summary>
		public vdLayer InsertCopyOf(vdLayer obj)
		{
			// An existing layer with the same name is returned as it is. Only a missing name is
			// added, and its properties are then copied from obj.
			if (obj == null)
				return null;
			
			vdLayer lay = this.FindName(obj.Name);
			if (lay == obj)
				return lay;
			if (lay != null)
				return lay;
			lay = Add(obj.Name);
			lay.MatchProperties(obj, Document);
			return lay;
		}

		/// <summary>
		/// Add or returns a layer.
		/// </summary>
		/// <param name="Name">Name of the <see cref="vdLayer">Layer</see>.</param>
		public vdLayer Add(string Name)
		{
			// Add never creates a duplicate. For an existing name, the found layer is returned,
			// and its Deleted flag is not changed.
			vdLayer currentItem=FindName(Name);
			if(currentItem != null)
			{
				return currentItem;
			}
			currentItem=new vdLayer();
			currentItem.Name=Name;
			AddItem(currentItem);
			return currentItem;
		}
        /// <summary>
        /// Returns a vdlayer based on Name or null if not found
        /// </summary>
        public vdLayer FindName(string Name)
		{
			// Name must not be null, because Dictionary.ContainsKey throws ArgumentNullException
			// for a null key.
			if(mdictionary.ContainsKey(Name))
				return mdictionary[Name] as vdLayer;
			return null;
		}

		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner (owner);
            // Items take this collection as their owner, or null when the collection is detached.
            vdBaseObject newOwner = owner == null ? null : this;
            foreach (vdLayer itm in this)
            {
                itm.InternalSetOwner(newOwner);
            }
		}

		internal override bool SetDocument (vdDocument document, bool isDocumentUnregister)
		{
			base.SetDocument (document, isDocumentUnregister);
			// The count is read once, before the loop.
			for (int i = 0, InCount = Count; i < InCount; i++)
				this[i].SetDocument(document,isDocumentUnregister);
			LayersFilters.SetDocument(document, isDocumentUnregister);
			LayersGroups.SetDocument(document, isDocumentUnregister);

			return true;
		}
		#region IgrSerializable Members
		/// <summary>
		/// Serializes (writes) the layers collection.
		/// </summary>
		/// <param name="serializer">Serializer that will write this collection.</param>
		public override void Serialize(Serializer serializer)
		{
			// Deleted layers are skipped both when counting and when writing, so "_Count" matches
			// the number of "_Item" entries written.
			base.Serialize (serializer);
			int InCount=0;
			foreach(vdLayer el in this)
			{
				if(!el.Deleted)
                    InCount++;
			}
			serializer.Serialize(InCount, "_Count");
			foreach(vdLayer el in this)
			{
				if(!el.Deleted)
					serializer.Serialize(el,"_Item");
			}
			if(mLayersGroups!=null)
				serializer.Serialize(this.LayersGroups,"LayersGroups");
			if(mLayersFilters!=null)
				serializer.Serialize(this.LayersFilters,"LayersFilters");
		}
		/// <summary>
		/// DeSerializes (reads) the collection of <see cref="vdLayer">layers</see>
		/// </summary>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			else if (fieldname == "_Item" && value != null)
			{
				{ AddItem((vdLayer)value); }
				return true;
			}
			else if (fieldname == "LayersGroups")
			{
				mLayersGroups=(vdLayersGroups)value;
				return true;
			}
			else if (fieldname == "LayersFilters")
			{
				mLayersFilters=(vdLayersFilters)value;
				return true;
			}
			// Any field not handled above is passed to mList.
			return mList.DeSerialize(deserializer, fieldname, value);
		}
		#endregion
		#region IvdObjectCollection Members

		public bool RemoveItem(object item)
		{
			return this.RemoveItem(item as MiviTro.Professional.vdPrimaries.vdLayer);
		}

		public void AddItem(object value)
		{
			this.AddItem(value as MiviTro.Professional.vdPrimaries.vdLayer);
		}

		public bool FindItem(object item)
		{
			return this.FindItem(item as MiviTro.Professional.vdPrimaries.vdLayer);
		}

		object IvdObjectCollection.Item(int Index)
		{
			return this[Index];
		}

		public int GetObjectRealPosition(object item)
		{
			return mList.GetObjectRealPosition(item as MiviTro.Professional.vdPrimaries.vdLayer);
		}

		public void InsertAt(int index, object item)
		{
			this.InsertAt(index, item as MiviTro.Professional.vdPrimaries.vdLayer);
		}
		#endregion
		internal void Disconect()
		{
			// Each item is updated before the owner links are cut. Dispose then runs with no
			// owner, so it clears everything.
			foreach(vdLayer el in this)
				el.Update();
			this.InternalSetOwner(null);
			LayersGroups.Disconect();
			LayersFilters.Disconect();
			Dispose();
		}
		/// <summary>
		/// Deleted layers are detached and removed from the groups. The rest are added back without
		/// the duplicate check or document events, in their old order.
		/// </summary>
		void IvdClearEraseItems.ClearEraseItems()
		{
			vdArray<vdLayer> list=new MiviTro.Generics.vdArray<vdLayer>();
			foreach(vdLayer el in this)
			{
				if(el.Deleted)
				{
					if(el.Owner==this)
						el.InternalSetOwner(null);
					LayersGroups.RemoveLayer(el);
				}
				else
					list.AddItem(el);
			}
			DictClear();
			mList.RemoveAll();
			// Layer "0" may have been removed by this pass. The cache is cleared so the next
			// Standard call finds or creates it again.
			mStandard=null;
			foreach(vdLayer el in list)
				InternalAddItem(el,false);
		}

        public void Sort(IComparer<vdLayer> comparer)
        {
            // The name and id maps are not affected, because sorting only changes the order.
            mList.Sort(comparer);
        }
	}
}

using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Generics;
using System.Collections;
using System.Collections.Generic;



namespace MiviTro.Professional.vdCollections
{
	/// <summary>
	/// <para>This is a manager class foreach layerFilters, their common functionality is to keep list of layers and filters in turn.</para>
	/// <para>This layer/layer filter hint on the visuality of entities that has currently defined child of this group.</para>
	/// <para>Layers/Layers Filter hint on the visual process, drawing/not drawing defining colors fonts styles etc</para>
	/// <para>(See Also: <see cref="vdLayers">vdLayersFilters,</see>  <see cref="vdLayersGroup">vdLayersGroup</see>, <see cref="vdLayersFilter">vdLayersFilter</see> and <see cref="vdLayers">vdDocument.Layers</see>)</para>
	/// </summary>
	/// <seealso cref="vdLayers">vdLayers class</seealso>
	/// <seealso cref="vdLayersGroup">vdLayersGroup class</seealso>
	/// <seealso cref="vdLayersFilter">vdLayersFilter class</seealso>
	[Guid("1D047B42-484C-407a-85EA-E1E9B7B12877")]
	[ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayersFilters))]
	[GlobalizedCategory("Collections")]
	[ComVisible(true)]
	public class vdLayersFilters: MiviTro.Professional.vdObjects.vdBaseObject,System.Collections.IEnumerable,IvdLayersFilters
	{
	    public const string classname = "vdLayersFilters";
		MiviTro.Generics.vdArray<vdLayersFilter> mList = new MiviTro.Generics.vdArray<vdLayersFilter>();

		/// <summary>
		/// The name map is keyed by FilterName and uses the same comparer as the layer collection.
		/// Both maps must hold exactly the filters in mList.
		/// </summary>
		Dictionary<string,Object> mdictionary= new Dictionary<string,object>(new vdStringEqualityComparer());
		Dictionary<int,Object>  mdictionaryid =new Dictionary<int, Object>();

		/// <summary>
		/// Only the name map changes here. Add throws if newName is already used, so the caller
		/// must check that it is free.
		/// </summary>
		internal void DictRename(vdLayersFilter obj, string oldname, string newName)
		{
			mdictionary.Remove(oldname);
			mdictionary.Add(newName,obj);
		}

		private void DictAdd(vdLayersFilter obj)
		{
			mdictionary.Add(obj.FilterName,obj);
			mdictionaryid.Add(obj.Id,obj);
		}

		private void DictRemove(vdLayersFilter obj)
		{
			mdictionary.Remove(obj.FilterName);
			mdictionaryid.Remove(obj.Id);
		}

		private void DictClear()
		{
			mdictionary.Clear();
			mdictionaryid.Clear();
		}

		

		public vdLayersFilters()
		{

		}

		public override void Dispose()
		{
			base.Dispose();
			if(Owner!=null)
				return ;
			// Filters are cleared only when this collection has no owner.
			RemoveAll();
		}

		/// <summary>
		/// Adds the <see cref="vdLayersFilter">vdLayersFilter</see> object to this collection.
		/// </summary>
		public void AddItem(vdLayersFilter value)
		{
			if(value==null)
				return;

			if(FindItem(value))
				return;
			if(FindName(value.FilterName)!=null)
				return;

			if (Document != null && this.IsDocumentRegister)
			{
				if (!Document.RaiseOnAddItem(value))
					return ;
			}

			DictAdd(value);
			mList.AddItem(value);

			// The filter is always given this collection as its owner, whether or not the
			// collection itself has an owner.
			value.InternalSetOwner(this);
			value.SetDocument(Document, !this.IsDocumentRegister);

			if(Document!=null)
				value.AddHistoryEx("Deleted", true);
			if (Document != null && this.IsDocumentRegister)
			{
				Document.RaiseOnAfterAddItem(value);
			}
		}

		public void Add(object item)
		{
			this.AddItem(item as MiviTro.Professional.vdPrimaries.vdLayersFilter);
		}
		
		/// <summary>
		/// Add or returns a <see cref="vdLayersFilter">LayersFilter </see>
		/// </summary>
		/// <param name="Name">Name of the <see cref="vdLayersFilter">LayersFilter</see>.</param>
		public vdLayersFilter Add(string Name)
		{
			// An existing filter with this name is returned instead of a new one.
			vdLayersFilter currentItem=FindName(Name);
			if(currentItem != null)
				return currentItem;
			currentItem=new vdLayersFilter(Name);
			AddItem(currentItem);
			return currentItem;
		}
		/// <summary>
		/// Find a <see cref="vdLayersFilter">LayersFilter </see> by name
		/// </summary>
        public vdLayersFilter FindName(string Name)
		{
			// A null name throws in ContainsKey.
			if(mdictionary.ContainsKey(Name))
				return mdictionary[Name] as vdLayersFilter;
			return null;
		}

		/// <summary>
		/// Returns true if <see cref="vdLayersFilter">vdLayersFilter</see> exists in this collection.
		/// </summary>
		/// <param name="item">A <see cref="vdLayersFilter">vdLayersFilter</see>.</param>
		/// <returns>true if <see cref="vdLayersFilter">vdLayersFilter</see> exists in this collection.</returns>
		public bool FindItem(vdLayersFilter item)
		{
			if(item==null)
				return false;
			return mdictionaryid.ContainsKey(item.Id);
		}

		/// <summary>
		/// Removes all <see cref="vdLayersFilter">vdLayersFilter</see> objects
		/// </summary>
		public void RemoveAll()
		{
			if(mList==null)
				return;
			// Owned filters are emptied and fully detached, including GroupOwner. Filters owned
			// elsewhere are only dropped from the list.
			foreach(vdLayersFilter el in this)
			{
				if(el.Owner==this)
				{
					el.RemoveAll();
					el.InternalSetOwner(null);
					el.GroupOwner=null;
				}
			}
			DictClear();
			mList.RemoveAll();
		}
		/// <summary>
		/// Removes a <see cref="vdLayersFilter">vdLayersFilter</see>.
		/// </summary>
		/// <param name="Object">Layer to be removed.</param>
		public bool RemoveItem(vdLayersFilter Object)
		{
			if(!FindItem(Object))
				return false;
			DictRemove(Object);
			bool er = mList.RemoveItem(Object);
			// Owner and GroupOwner are cleared only if the list removal succeeded and this
			// collection owned the filter.
			if(er && Object.Owner==this)
			{
				Object.InternalSetOwner(null);
				Object.GroupOwner=null;
			}
			return er;
		}
		
		/// <summary>
		/// Returns a guarranteed to be unique table name for a <see cref="vdLayersFilter">vdLayersFilter</see> 
		/// </summary>
		/// <param name="prefix">the prefix name of the user provided guarranteed unique name</param>
		public string getUniqueTableName( string prefix )
		{
			String guid = System.Guid.NewGuid().ToString();
			int cnt=0;
			string Name;
			do
			{
				cnt++;
				// With an empty prefix, a GUID suffix is added, for example "1_" + guid. With any
				// other prefix, a readable counter is used, for example "Filter 1" and then
				// "Filter 2" until the name is free.
				if(prefix=="")
				{
					Name=prefix+cnt.ToString()+"_"+guid;
				}
				else
				{
					Name=prefix+" "+cnt.ToString();
				}
			}
			while(FindName(Name)!=null);
			return Name;
		}

		public override string ToString()
		{
			int j=0;
			foreach(object el in this)
				if(!((vdLayersFilter)el).Deleted)
					j++;
			return j.ToString()+" Items";
		}

		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner (owner);
			vdBaseObject newOwner = owner == null ? null : this;
			foreach(vdLayersFilter itm in this)
			{
				itm.InternalSetOwner(newOwner);
			}

		}
		internal override bool SetDocument (vdDocument document, bool isDocumentUnregister)
		{
			base.SetDocument (document, isDocumentUnregister);
			foreach(vdLayersFilter el in this)
				el.SetDocument (document, isDocumentUnregister);
				return true;
		}

		internal void Disconect()
		{
			// Items are updated before the owner links are cut, so that Dispose can then clear the
			// collection.
			foreach(vdLayersFilter el in this)
				el.Update();
			this.InternalSetOwner(null);
			Dispose();
		}
		/// <summary>
		/// Number of <see cref="vdLayersFilter">vdLayersFilter</see> in this collection.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public int Count
		{ 
			get
			{
				return mList.Count; 
			} 
		}

        #region IListPosition
        public MiviTro.Generics.IListPosition ListPosition
        {
            get { return mList; }
        }
        #endregion

		/// <summary>
		/// Gets the <see cref="vdLayersFilter">vdLayersFilter</see> from the collection.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerNameAttribute("Indexer")]
		public vdLayersFilter this[int index] 
		{
			get 
			{
				return mList[index];
			}
		}
		/// <summary>
		/// Changes the display or draw order of a <see cref="vdLayersFilter">vdLayersFilter</see>.
		/// </summary>
		public void ChangeOrder(vdLayersFilter Object, bool ToBack)
		{
			mList.ChangeOrder(Object,ToBack);
		}
		/// <summary>
		/// Swaps vdLayersFilter1 with vdLayersFilter2
		/// </summary>
		public bool swap(vdLayersFilter Object1, vdLayersFilter Object2)
		{
			return mList.Swap(Object1, Object2);
		}

		/// <summary>
		/// returns an enumerator for all items in this collection
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}

		#region IgrSerializable Members
		public override void Serialize(Serializer serializer)
		{
			base.Serialize (serializer);
			int liveCount=0;
			// Deleted filters are left out of both the count and the items, so "_Count" matches
			// the number of "_Item" entries written.
			foreach(vdLayersFilter el in this)
			{
				if(!el.Deleted)
                    liveCount++;
			}
			serializer.Serialize(liveCount, "_Count");
			foreach(vdLayersFilter el in this)
			{
				if(!el.Deleted)
					serializer.Serialize(el,"_Item");
			}
		}

		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname,value))
				return true;
			// A loaded item goes through AddItem, so a filter with a name that is already present
			// is dropped.
			if (fieldname == "_Item" && value != null)
				{ AddItem((vdLayersFilter)value); }
			else
				return mList.DeSerialize(deserializer, fieldname, value);
			return true;
		}
		#endregion
	}
}

/*
 * Holds a document's image definitions in an ordered list (mList), with two lookup dictionaries
 * kept in step with it: one keyed by image name and one by object Id. Adding goes through AddItem,
 * which first matches by name and revives a deleted match instead of adding a second item.
 * Otherwise InternalAddItem checks the Id, lets the document veto the add, then fills both
 * dictionaries before the list. Removal, clearing and ownership changes keep the list and both
 * dictionaries aligned. Properties that refer to images by table name can be queued and later
 * bound to definitions created on demand through ResolveProperties.
 */
using System;using System.ComponentModel;using System.Collections;using System.Collections.Generic;using System.Text;using MiviTro.Professional.Constants;using System.Reflection;using MiviTro.Geometry;using MiviTro.Serialize;using MiviTro.Generics;using MiviTro.Professional.vdObjects;using MiviTro.Professional.vdPrimaries;using MiviTro.Professional.Utilities;using MiviTro.Professional.Exceptions;using System.Runtime.InteropServices;using System.Collections.Concurrent;namespace MiviTro.Professional.vdCollections{[TypeConverter]
[Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
[GlobalizedCategory("Collections")]
[ComVisible(true)]
[ClassInterface(ClassInterfaceType.None)]
[ComDefaultInterface(typeof(IvdImages))]
[Guid("1B4E5E25-5E17-43C5-988E-7B40FDA42893")]
public sealed class vdImages:vdBaseObject,IvdObjectCollection,IvdObjectCollectionAddItem,IItemTypeCollection,IvdImages,IvdCollectionMove
{public const string classname = "vdImages";
    /// <summary>
    /// Name index used by FindName and by AddItem's duplicate check; Dictionary.Add throws on a
    /// repeated key, so two items with equal names under this comparer cannot both be indexed.
    /// </summary>
    private Dictionary<string,object>mdictionary=new Dictionary<string,object>(new vdStringEqualityComparer());
    /// <summary>
    /// Id index used by FindItem, so membership is decided by Id rather than by reference or name.
    /// </summary>
    private Dictionary<int,object>mdictionaryid=new Dictionary<int,object>();
    [Browsable(false)]
    public Type ItemType=>typeof(vdImageDef);
    /// <summary>
    /// The old key is dropped before the new one is added, and Add throws if newName is already a
    /// key. The Id index is left as is because the Id does not change.
    /// </summary>
    internal void DictRename(vdImageDef obj,string oldname,string newName){mdictionary.Remove(oldname);mdictionary.Add(newName,obj);}
    private void DictAdd(vdImageDef obj){mdictionary.Add(obj.Name,obj);mdictionaryid.Add(obj.Id,obj);}
    private void DictRemove(vdImageDef obj){mdictionary.Remove(obj.Name);mdictionaryid.Remove(obj.Id);}
    private void DictClear(){mdictionary.Clear();mdictionaryid.Clear();}
    /// <summary>
    /// Pending property bindings, filled by AddResolveProperty and emptied by ResolveProperties.
    /// </summary>
    private vdArray<resolveproperty>resolvelist=new vdArray<resolveproperty>();
    public void AddResolveProperty(object _ObjectOfProperty,string _PropertyName,string _TableName)
    {
        resolvelist.AddItem(new resolveproperty(_ObjectOfProperty,_PropertyName, _TableName));
    }
    /// <summary>
    /// Each queued property is set through reflection to the definition returned by Add(table),
    /// which reuses an existing name or creates one. Entries whose property is not found are
    /// skipped. Failures while setting are swallowed after a console message. The whole queue is
    /// cleared afterwards, including skipped or failed entries.
    /// </summary>
    public void ResolveProperties()
    {
        foreach(resolveproperty o in resolvelist)
        {
            PropertyInfo p=o.ObjectOfProperty.GetType().GetProperty(o.PropertyName);
            if(p==null)
                continue;
            string table = o.TableName;
            if (!InvalidTableNameException.IsTableNameValid(table))
            {
                // Invalid names are replaced with a generated unique name, so the property still
                // gets its own definition.
                table = getUniqueTableName("VdrawFix_");
            }
            try
            {
                p.SetValue(o.ObjectOfProperty,Add(table),null);
            }
            catch
            {
                Console.WriteLine("Wrong resolving property");
            }
        }
        resolvelist.RemoveAll();
    }
    /// <summary>
    /// With prefix "VdrawFix_" the first try is "VdrawFix_1_" followed by a new Guid. The counter
    /// grows only while FindName still finds a definition with that name.
    /// </summary>
    public string getUniqueTableName(string prefix)
    {
        string guid = Guid.NewGuid().ToString();
        int i = 0;
        string name;
        do
        {
            i++;
            name = prefix + i.ToString() + "_" + guid;
        } while (FindName(name)!=null);
        return name;
    }
    /// <summary>
    /// Only items that are visible on forms and not deleted are counted, so three such items give
    /// "3 Items".
    /// </summary>
    public override string ToString()
    {
        int notdeleted=0;
        foreach(vdImageDef o in this)
        {
            if (o.VisibleOnForms && !o.Deleted)
                notdeleted++;
        }
        return notdeleted.ToString()+" Items";
    }
    /// <summary>
    /// Two passes are made: the first counts the matches so the array can be created at its exact
    /// size, and the second fills it in list order.
    /// </summary>
    public Array GetNotDeletedItemsAndVisibleOnForms()
    {
        int notdeleted = 0;
        foreach (vdImageDef o in this)
        {
            if (!o.Deleted && o.VisibleOnForms)
                notdeleted++;
        }
        Array arr = Array.CreateInstance(typeof(MiviTro.Professional.vdPrimaries.vdImageDef), notdeleted);
        notdeleted = 0;
        foreach (MiviTro.Professional.vdPrimaries.vdImageDef o in this)
        {
            if (!o.Deleted && o.VisibleOnForms)
            {
                arr.SetValue(o, notdeleted);
                notdeleted++;
            }
        }
        return arr;
    }
    public Array GetNotDeletedItems()
    {
        int notdeleted = 0;
        foreach (vdImageDef o in this)
        {
            if (!o.Deleted)
                notdeleted++;
        }
        Array arr = Array.CreateInstance(typeof(MiviTro.Professional.vdPrimaries.vdImageDef), notdeleted);
        notdeleted = 0;
        foreach (MiviTro.Professional.vdPrimaries.vdImageDef o in this)
        {
            if (!o.Deleted)
            {
                arr.SetValue(o, notdeleted);
                notdeleted++;
            }
        }
        return arr;
    }
    /// <summary>
    /// The document is passed on to every contained definition, so the items follow the collection
    /// when it is registered or unregistered.
    /// </summary>
    internal override bool SetDocument(vdDocument document,bool isDocumentUnregister)
    {
        base.SetDocument(document,isDocumentUnregister);
        int count=Count;
        for(int i=0;i<count;i++)
        {
            this[i].SetDocument(document,isDocumentUnregister);
        }
        return true;
    }
    public vdImages()
    {
    }
    public override void Dispose()
    {
        base.Dispose();
        // An owned collection keeps its items; only an unowned one detaches and clears them
        // through RemoveAll.
        if(Owner!=null)
        return;
        RemoveAll();
    }    
    /// <summary>
    /// The document reports the image definitions no table uses. Each is deleted without further
    /// checks, and the number deleted is returned.
    /// </summary>
    public int Purge()
    {
        int nret=0;
        vdTableDependeciesArgs args=new vdTableDependeciesArgs(null,vdTableDependeciesArgs.TableTypes.ImageDefs);
        Document.GetUnUsedTables(args);
        foreach(vdPrimary o in args.ImageDefs)
        {
            o.InternalDeleteNoCheck();
			nret++;
        }
        args.Dispose();
        return nret;
    }
    public IListPosition ListPosition => mList;
    vdArray<vdImageDef>mList=new vdArray<vdImageDef>();
    public IEnumerator GetEnumerator()
    {
        return mList.GetEnumerator();
    }
    public vdImageDef this[int index]
    {
        get
        {
            return mList[index];
        }
    }
    [Browsable(false)]
    public vdImageDef Last
    {
        get
        {
            // Returns null on an empty collection instead of throwing.
            if(Count==0)
            return null;
            return this[this.Count-1];
        }
    }
    public int Count
    {
        get { return mList.Count;}
    }
    public override void InternalSetOwner(vdBaseObject owner)
    {
        base.InternalSetOwner(owner);
		// Children are re-owned by this collection when it gets an owner, and set to no owner when
		// it loses one.
		vdBaseObject o=(owner==null)?null:this;
        foreach(vdBaseObject child in this)
        {
            child.InternalSetOwner(o);
        }
    }
    /// <summary>
    /// Returns false for null, for an Id already present (after reporting the duplicate) and when
    /// the registered document rejects the add. The dictionaries are filled before the list.
    /// </summary>
    private bool InternalAddItem(vdImageDef value,bool checkExist)
    {
        if(value==null)
            return false;
        if(checkExist && FindItem(value)){
            DublicateItemInCollection.Execute(value,Document);
            return false;
        }
        if(Document!=null && IsDocumentRegister && !Document.RaiseOnAddItem(value))
            return false;
        DictAdd(value);
        return mList.AddItem(value);
    }
    public void AddItem(vdImageDef value)
    {
        if(value==null)
        return ;
        // A same-named definition wins: it is revived if deleted, and the passed object is not
        // added at all.
        vdImageDef find=FindName(value.Name);
        if(find!=null)
        {
            if(find.Deleted)
               find.Deleted=false;
            return;
        }
        if(!InternalAddItem(value,true))
        return;
        if(Owner!=null)
        {
            ((vdBaseObject)value).InternalSetOwner(this);
        }
        value.SetDocument(Document,!IsDocumentRegister);
        if(Document!=null)
        {
            // A history entry for the Deleted property is recorded with value true once the item
            // belongs to a document.
            value.AddHistoryEx("Deleted",true);//Deleted=true
        }
        if(Document!=null && IsDocumentRegister)
        {
            Document.RaiseOnAfterAddItem(value);
        }
    }    
    public void Add(object item)
    {
        AddItem(item as vdImageDef);
    }    
    /// <summary>
    /// Only items owned by this collection are detached and have their handle set to 0; the list
    /// and both dictionaries are then emptied together.
    /// </summary>
    public void RemoveAll()
    {
        if(mList==null)
        return;
        foreach(vdImageDef o in this)
        {
            if(Object.ReferenceEquals(o.Owner,this))
            {
                o.InternalSetOwner(null);
                o.Handle.InternalSetValue(0);
            }
        }
        DictClear();
        mList.RemoveAll();        
    }
    /// <summary>
    /// Nothing happens unless the item's Id is indexed. Ownership is cleared only if this
    /// collection owned the item and the list removal succeeded.
    /// </summary>
    public bool RemoveItem(vdImageDef Object)
    {
        if(!FindItem(Object))
        return false;
        DictRemove(Object);
        bool ret=mList.RemoveItem(Object);
        if(ret && ReferenceEquals(Object.Owner,this))
        Object.InternalSetOwner(null);
        return ret;
    }
    public void RemoveAt(int Index)
    {
        // The index is checked before anything is touched, so a bad index leaves the dictionaries
        // unchanged.
        if(!mList.IsValidRemoveIndex(Index))
        throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
        vdImageDef cur=this[Index];
        DictRemove(cur);
        if(ReferenceEquals(cur.Owner,this))
        cur.InternalSetOwner(null);
        mList.RemoveAt(Index);
    }    
    public bool FindItem(vdImageDef item)
    {
        if (item == null)
            return false;
        return mdictionaryid.ContainsKey(item.Id);
    }
    /// <summary>
    /// Unlike AddItem, this does not match by name, raise document events or record history.
    /// DictAdd throws if another item already uses the same name.
    /// </summary>
    public void InsertAt(int Index,vdImageDef Object)
    {
        if(!mList.IsValidInsertIndex(Index))
        throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
        if(FindItem(Object))
        return;
        DictAdd(Object);
        mList.InsertAt(Index,Object);
        if(Owner!=null)
        {
            ((vdBaseObject)Object).InternalSetOwner(this);
        }
        Object.SetDocument(Document,!IsDocumentRegister);
    }

    /// <summary>
    /// Only list order changes; both dictionaries stay valid because they are keyed by name and Id.
    /// For example, Move(0,2) on A,B,C removes A and reinserts it at 2, giving B,C,A.
    /// </summary>
    bool IvdCollectionMove.Move(int from,int to)
    {
        if(!mList.IsValidIndex(from))
        return false;
        if(!mList.IsValidIndex(to))
        return false;
        vdImageDef value=this[from];
        mList.RemoveAt(from);
        mList.InsertAt(to,value);
        return true;
    }
    public void ChangeOrder(vdImageDef Object,bool ToBack)
    {
        // The target position recorded in history is 0 when sending to back, otherwise Count-1,
        // and it is recorded before the list changes.
        ObjectPosition.AddObjectPositionHistory(Object,ToBack?0:Count-1,this);
        mList.ChangeOrder(Object,ToBack);
    }
    public void MakeIndexDictionary()
    {
        mList.MakeIndexDictionary();
    }
    public void ClearIndexDictionary()
    {
        mList.ClearIndexDictionary();
    }
    public bool swap(vdImageDef Object1,vdImageDef Object2)
    {
        return mList.Swap(Object1,Object2);
    }
    /// <summary>
    /// An existing definition with the same name is returned unchanged. Only when none exists is a
    /// new one created by name and given the source's properties for this document.
    /// </summary>
    public vdImageDef InsertCopyOf(vdImageDef obj)
    {
        if(obj==null)return null;
        var find=this.FindName(obj.Name);
        if(find==obj)return find;
        if(find!=null)return find;
        find=this.Add(obj.Name);
        find.MatchProperties(obj,this.Document);
        return find;
    }
    public vdImageDef Add(string ImageName)
    {
        return this.Add(ImageName,ImageName);
    }
    /// <summary>
    /// The key is the file-name part of ImageName, or the trimmed ImageName when that part is
    /// empty; an empty or all-space name yields null. Filename is used only when a new definition
    /// is created.
    /// </summary>
    public vdImageDef Add(string ImageName,string Filename)
    {
        string basefile=vdGlobals.GetFileName(ImageName);
        if(basefile=="")
        {
            basefile=ImageName.Trim();
        }

        if(basefile=="")
        {
            return null;
        }
        
        vdImageDef def=this.FindName(basefile);
        if(def==null)
        {
            def=new vdImageDef();
            def.Name=basefile;
            def.FileName=Filename;
            AddItem(def);
        }
        else
        {
            // A deleted match is revived and returned; its stored FileName is not replaced.
            if(def.Deleted)
            def.Deleted=false;
        }
        return def;
    }
    /// <summary>
    /// Linear scan comparing whole stored paths, ignoring case under the invariant culture; the
    /// first match in list order is returned.
    /// </summary>
    public vdImageDef FindFullPathFileName(string ImageFileName)
    {
        foreach(vdImageDef o in this)
        {
           if(string.Compare(ImageFileName,o.FileName,StringComparison.InvariantCultureIgnoreCase)==0)
                return o;
        }
        return null;
    }
    /// <summary>
    /// Compares only the file-name parts of the given path and of each stored path, so definitions
    /// in different folders with the same file name match.
    /// </summary>
    public vdImageDef FindFullPathName(string ImageFileName)
    {
        string name=vdGlobals.GetFileName(ImageFileName);
        foreach(vdImageDef o in this)
        {
           if(string.Compare(vdGlobals.GetFileName(o.FileName),name,StringComparison.InvariantCultureIgnoreCase)==0)
                return o;
        }
        return null;
    }

    public vdImageDef FindName(string ImageName)
    {
        if(ImageName == null)
            return null;
        if(this.mdictionary.ContainsKey(ImageName))
        {
            return mdictionary[ImageName] as vdImageDef;
        }
        return null;
    }
    /// <summary>
    /// The count written is that of non-deleted items, and the second loop writes exactly those, so
    /// the count matches the "_Item" entries that follow.
    /// </summary>
    public override void Serialize(Serializer serializer)
    {
        base.Serialize(serializer);
        int notdeleted=0;
        foreach(var o in this)
        {
            if(!((vdObjects.vdPrimary)o).Deleted)
            notdeleted++;
        }
        serializer.Serialize(notdeleted,"_Count");
        foreach(var o in this)
        {
            if(!((vdObjects.vdPrimary)o).Deleted)
            serializer.Serialize(o,"_Item");
        }
    }
    public override bool DeSerialize(DeSerializer deserializer,string fieldname, object value)
    {
        if (base.DeSerialize(deserializer,fieldname, value))
            return true;
        // Loaded items pass through AddItem, so same-named items merge and document checks apply;
        // other fields are handed to the list.
        if(fieldname=="_Item" && value!=null)
        {
            AddItem((vdImageDef)value);
            return true;
        }
       return mList.DeSerialize(deserializer,fieldname,value);
    }
    public bool RemoveItem(object item)
    {
        return RemoveItem(item as vdImageDef);
    }
    public void AddItem(object value)
    {
        AddItem(value as vdImageDef);
    }
    public bool FindItem(object item)
    {
        return FindItem(item as vdImageDef);
    }
    object IvdObjectCollection.Item(int Index)
    {
        return this[Index];
    }
    public int GetObjectRealPosition(object item)
    {
        return mList.GetObjectRealPosition(item as vdImageDef);
    }
    public void InsertAt(int index, object item)
    {
        InsertAt(index, item as vdImageDef);
    }


    /// <summary>
    /// Each definition is disposed first, then the collection drops its owner and disposes itself.
    /// </summary>
    internal void Disconect()
    {
        foreach (vdImageDef o in this)
        {
            o.Dispose();
        }
        InternalSetOwner(null);   
        Dispose();
    }
}}

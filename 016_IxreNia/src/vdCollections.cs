/*
 * Exposes a drawing document's layers, layouts, lights, line types and section clips to COM
 * clients by wrapping the matching MiviTro collection objects. Each wrapper keeps its wrapped
 * collection in the inherited mObj field and reads it back through a typed Wrapper property, and
 * each non-null item it hands out is a new cvd wrapper around the underlying object. The classes
 * check the static cvdDocument.mIgnoreDeleted flag, so one document-wide setting decides whether
 * items marked Deleted are hidden from counting, indexing, enumeration and cursor moves. Layers
 * and layouts also drive a cursor held by the wrapped collection's ListPosition, which Start,
 * Last, Next and Previous move and SetPosition places.
 */
using System;

using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;

using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.dATABASEConstants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;

namespace IxreNia
{
    /// <summary>
    /// With ClassInterfaceType.None, COM clients see only the interfaces the class implements, with
    /// IxveVo.vdLayers as the default one, and the fixed Guid keeps the class identity stable for
    /// COM registration.
    /// </summary>
    [ComVisible(true), Guid("958E8BA9-9913-4104-AC34-B58C794FA75F")]
    [ClassInterface( ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdLayers))]
    public class cvdLayers : cvdObject, IxveVo.vdLayers, System.Collections.IEnumerable 
    {
  
	
		/// <summary>
		/// Typed view of the inherited mObj field; the constructor is the only place in this class
		/// that assigns it, so every member works on the same wrapped layer collection.
		/// </summary>
		internal MiviTro.Professional.vdCollections.vdLayers Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLayers)mObj; }
        }

        /// <summary>
        /// Internal, so only code in this assembly can create the wrapper; COM clients receive it
        /// already built around an existing collection.
        /// </summary>
        internal cvdLayers( MiviTro.Professional.vdCollections.vdLayers wrapObj)
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// Read fresh on every access from a static field, so changing the document-wide flag at
        /// once changes what every existing wrapper counts, indexes and returns.
        /// </summary>
        private bool IgnoreDeleted
        {
            get { return cvdDocument.mIgnoreDeleted; }
        }


        #region vdLayers Members

        /// <summary>
        /// Moves the shared cursor to the first item and, when deleted items are hidden, keeps
        /// stepping forward. For example, with [A(deleted), B], the getter returns B and leaves the
        /// cursor on B, so a following Next continues from there.
        /// </summary>
        public IxveVo.vdLayer Start
        {
            get 
            {
                // The as-cast yields null both at the end of the list and for any entry that is
                // not a vdLayer, and either case stops the skip loop.
                MiviTro.Professional.vdPrimaries.vdLayer layer = Wrapper.ListPosition.Start() as MiviTro.Professional.vdPrimaries.vdLayer;
                if (IgnoreDeleted) 
                {
                    while ((layer != null) && (layer.Deleted)) 
                    {
                        layer = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayer;
                    }
                }
                
                if (layer == null)
                    return null;
                return new cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
            }
        }

        /// <summary>
        /// Mirror of Start: begins at the final item and steps backward with Previous past deleted
        /// layers, leaving the cursor on the layer returned.
        /// </summary>
        public IxveVo.vdLayer Last
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayer layer =  Wrapper.ListPosition.Last() as MiviTro.Professional.vdPrimaries.vdLayer;
                if (IgnoreDeleted) 
                {
                    while ((layer != null) && (layer.Deleted)) 
                    {
                        layer = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayer;
                    }
                }
                if (layer == null)
                  return null;
                return new cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
             
            }
        }

        /// <summary>
        /// Advances the same cursor that Start, Last and Previous use. When deleted layers are
        /// hidden, one call can move it several steps, and it returns null once the list runs out.
        /// </summary>
        public IxveVo.vdLayer Next
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayer layer = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayer;
                if (IgnoreDeleted) 
                {
                    while ((layer != null) && (layer.Deleted)) 
                    {
                        layer = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayer;
                    }
                }
                if (layer == null)
                    return null;
                return new cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
              
            }
        }

        /// <summary>
        /// Steps the shared cursor backward, skipping deleted layers when they are hidden, and
        /// returns null once it passes the beginning.
        /// </summary>
        public IxveVo.vdLayer Previous
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayer layer = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayer;
                if (IgnoreDeleted) 
                {
                    while ((layer != null) && (layer.Deleted)) 
                    {
                        layer = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayer;
                    }
                }
                if (layer == null)
                  return null;
                return new cvdLayer(layer as MiviTro.Professional.vdPrimaries.vdLayer);
               
            }
        }

        /// <summary>
        /// Places the shared cursor on the given layer so that Next and Previous continue from it;
        /// the argument must be a cvdLayer or the cast throws InvalidCastException.
        /// </summary>
        public bool SetPosition(IxveVo.vdLayer entity)
        {
            return Wrapper.ListPosition.SetPosition(((cvdLayer)entity).Wrapper); 
        }

        /// <summary>
        /// When deleted layers are hidden, Index counts only undeleted ones. For [A, B(deleted),
        /// C], Index 1 skips B and returns C. Each call walks the collection from the start.
        /// </summary>
        public IxveVo.vdLayer this[int Index]
        {
            get 
            {
                if (IgnoreDeleted) 
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayer layer in Wrapper) 
                    {
                        if (layer.Deleted == false) 
                        {
                            if (i == Index) 
                            {
                                return new cvdLayer(layer);
                            
                            }
                            // Only undeleted layers advance the counter, so a deleted layer never
                            // takes up an index number.
                            i++;
                        }
                    }
                }
                
                // Unfiltered path, where Index is the raw position in the wrapped collection,
                // deleted layers included.
                return new cvdLayer( Wrapper[Index]); 
            } 
        }


        /// <summary>
        /// When deleted layers are hidden, this walks the whole collection and uses the same test
        /// as the indexer, so indexes 0 to Count-1 map onto the undeleted layers in order. For
        /// [A(deleted), B, C] it returns 2.
        /// </summary>
        public int Count
        {
            get 
            { 
                
                if (IgnoreDeleted) 
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayer layer in Wrapper) 
                    {
                       if (layer.Deleted == false)
                           cnt ++;
                    }
                    return cnt;
                }
                
                return Wrapper.Count;

            }
        }

        /// <summary>
        /// The underlying collection creates the layer from the name, and the result is wrapped for
        /// the COM caller.
        /// </summary>
        public  IxveVo.vdLayer Add(string Name)
        {
            return new cvdLayer(Wrapper.Add(Name));
        }

        /// <summary>
        /// A failed lookup is passed back as null rather than as a wrapper around null, so callers
        /// can test the result directly.
        /// </summary>
        public IxveVo.vdLayer FindName(string Name)
        {
            MiviTro.Professional.vdPrimaries.vdLayer ly = Wrapper.FindName(Name);
            if (ly == null)
                return null;
            return new cvdLayer(ly);
        }

        /// <summary>
        /// Reports true whenever the underlying AddItem returns without throwing. The argument must
        /// be a cvdLayer so its wrapped layer can be passed on.
        /// </summary>
        public bool AddItem(IxveVo.vdLayer Object)
        {
            Wrapper.AddItem( ((cvdLayer)Object).Wrapper); 
            return true ;
        }

        /// <summary>
        /// Passes the underlying collection's own success flag back to the caller.
        /// </summary>
        public bool RemoveItem(IxveVo.vdLayer Object)
        {
           cvdLayer layer = (cvdLayer)Object;
           return Wrapper.RemoveItem(layer.Wrapper);
        }

        /// <summary>
        /// The COM Int16 becomes a bool by testing for exactly 1. So 1 sends the layer to the back,
        /// while 0 or any other value, including -1, passes false.
        /// </summary>
        public void  ChangeOrder(IxveVo.vdLayer Object, System.Int16 ToBack)
        {
            cvdLayer layer = (cvdLayer)Object;
            Wrapper.ChangeOrder(layer.Wrapper,(ToBack==1));
        }

        /// <summary>
        /// Counts every item, deleted or not, because the index feeds RemoveAt and InsertAt, which
        /// use raw positions. Items are matched with == against the wrapped object, and -1 is
        /// returned when it is not present.
        /// </summary>
        int GetItemIndex(IxveVo.vdLayer item) 
        {
            cvdLayer layer = (cvdLayer)item;
            int i = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdLayer oLayout in this.Wrapper) 
            {
                if (oLayout == layer.Wrapper) 
                {
                    return i;
                }
                i ++;
            }
            return -1;
        }

        /// <summary>
        /// The source is removed first and the destination is found only afterwards, because the
        /// removal shifts later items down. For [A, B, C, D], moving D before B removes index 3 to
        /// give [A, B, C], finds B at 1, and inserts there to give [A, D, B, C].
        /// </summary>
        public bool MoveBefore( IxveVo.vdLayer sourceObj, IxveVo.vdLayer destObj)
        {
            cvdLayer l = (cvdLayer)sourceObj;
            cvdLayer r = (cvdLayer)destObj;
            int srcIndex = GetItemIndex(sourceObj);
            Wrapper.RemoveAt(srcIndex);
            // Looked up again after the removal, since an index taken before it would point one
            // slot too far whenever the source sat ahead of the destination.
            int destIndex = GetItemIndex(destObj);
            Wrapper.InsertAt(destIndex, l.Wrapper);
            return true;
        }

        /// <summary>
        /// Same remove-then-find order as MoveBefore, inserting one slot past the destination. For
        /// [A, B, C], moving A after C removes A to give [B, C], finds C at 1, and inserts at 2 to
        /// give [B, C, A].
        /// </summary>
        public bool MoveAfter( IxveVo.vdLayer sourceObj, IxveVo.vdLayer destObj)
        {
            cvdLayer l = (cvdLayer)sourceObj;
            cvdLayer r = (cvdLayer)destObj;
            int srcIndex = GetItemIndex(sourceObj);
            Wrapper.RemoveAt(srcIndex);
            int destIndex = GetItemIndex(destObj);
            Wrapper.InsertAt(destIndex + 1, l.Wrapper);
            return true;         
        }

        #endregion

        #region IEnumerable Members

        /// <summary>
        /// Builds a snapshot array of new wrappers and enumerates that, so changes to the
        /// collection after this call do not affect an enumeration already in progress. The array
        /// length comes from Count, which applies the same deleted filter as the loop, so the slots
        /// filled match the length.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int iX = 0;
            Array entities = Array.CreateInstance(typeof(object), this.Count);
            foreach (MiviTro.Professional.vdPrimaries.vdLayer layer in this.Wrapper) 
            {
                if (IgnoreDeleted) 
                {
                    if (layer.Deleted == true) 
                    {
                        continue;
                    }
                }
                
                // A new wrapper is made per layer on each enumeration, so two enumerations yield
                // distinct wrapper objects for the same layer.
                object obj = new cvdLayer(layer);
                entities.SetValue(obj, iX);
                iX++;
            }
            return entities.GetEnumerator();
        }

        #endregion
    }


    /// <summary>
    /// Layout counterpart of cvdLayers, registered for COM with its own class identity and
    /// IxveVo.vdLayouts as the default interface.
    /// </summary>
    [ComVisible(true), Guid("8840F1F2-E16D-49ac-B095-2D1CD08BCD06")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdLayouts))]
    public class cvdLayouts : cvdObject, IxveVo.vdLayouts, System.Collections.IEnumerable 
    {
 
        internal MiviTro.Professional.vdCollections.vdLayouts Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLayouts)mObj; }
        }

        internal cvdLayouts( MiviTro.Professional.vdCollections.vdLayouts wrapObj)
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// Reads the same static document flag as the other collections, so layouts are filtered
        /// together with layers.
        /// </summary>
        private bool IgnoreDeleted
        {
            get { return cvdDocument.mIgnoreDeleted; }
        }

        #region vdLayouts Members

        /// <summary>
        /// Moves the layout cursor to the first item, steps forward past deleted layouts when they
        /// are hidden, and leaves the cursor on the layout returned.
        /// </summary>
        public IxveVo.vdLayout Start
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayout layout=  Wrapper.ListPosition.Start() as MiviTro.Professional.vdPrimaries.vdLayout;
                if (IgnoreDeleted) 
                {
                    while ((layout != null) && (layout.Deleted)) 
                    {
                        layout = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayout;
                    }
                }
                if (layout == null)
                    return null;
                return new cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout);
            }
        }

        /// <summary>
        /// Starts from the final layout and steps backward with Previous, so with [A, B,
        /// C(deleted)] it returns B.
        /// </summary>
        public IxveVo.vdLayout Last
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayout layout = Wrapper.ListPosition.Last() as MiviTro.Professional.vdPrimaries.vdLayout;
                if (IgnoreDeleted) 
                {
                    while ((layout != null) && (layout.Deleted)) 
                    {
                        layout = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayout;
                    }
                }
                if (layout == null)
                    return null;
                return new cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout); 
            }
        }

        /// <summary>
        /// Each call moves the shared cursor at least once, and several times when deleted layouts
        /// are skipped. Null signals the end of the list.
        /// </summary>
        public IxveVo.vdLayout Next
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayout layout =Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayout;
                if (IgnoreDeleted) 
                {
                    while ((layout != null) && (layout.Deleted)) 
                    {
                        layout = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdLayout;
                    }
                }
                if (layout == null)
                    return null;
                return new cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout); 
            }
        }

        public IxveVo.vdLayout Previous
        {
            get 
            {
                MiviTro.Professional.vdPrimaries.vdLayout layout = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayout;
                if (IgnoreDeleted) 
                {
                    while ((layout != null) && (layout.Deleted)) 
                    {
                        layout = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdLayout;
                    }
                }
                if (layout == null)
                   return null;
                return new cvdLayout(layout as MiviTro.Professional.vdPrimaries.vdLayout);
            }
        }

        /// <summary>
        /// The argument must be a cvdLayout; the cursor then sits on its wrapped layout for later
        /// Next or Previous calls.
        /// </summary>
        public bool SetPosition(IxveVo.vdLayout entity)
        {
            return Wrapper.ListPosition.SetPosition( ((cvdLayout)entity).Wrapper); 
        }

        /// <summary>
        /// With deleted layouts hidden, Index counts only undeleted layouts in collection order;
        /// otherwise it is the raw position.
        /// </summary>
        public IxveVo.vdLayout this[int Index]
        {
            get 
            {
                if (IgnoreDeleted) 
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayout layout in Wrapper) 
                    {
                        if (layout.Deleted == false) 
                        {
                            if (i == Index) 
                            {
                                return new cvdLayout(layout);
                            }
                            i ++;
                        
                        }
                    }
                }
                return new cvdLayout( Wrapper[Index]); 
            } 
        }

        /// <summary>
        /// Filtered count made by a full walk, consistent with the indexer's numbering.
        /// </summary>
        public int Count
        {
            get 
            {
                
                if (IgnoreDeleted) 
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLayout oLayout in Wrapper) 
                    {
                        if (oLayout.Deleted == false)
                            cnt ++ ;
                    }
                    return cnt;
                }
                
                return Wrapper.Count;
            }
        }

        public IxveVo.vdLayout Add(string Name)
        {
            return new cvdLayout(Wrapper.Add(Name) );
        }

        public IxveVo.vdLayout FindName(string Name)
        {
            MiviTro.Professional.vdPrimaries.vdLayout layout= Wrapper.FindName(Name);
            if (layout == null)
                return null;
            return new cvdLayout(layout);
        }

        public bool AddItem(IxveVo.vdLayout Object)
        {
             Wrapper.AddItem( ((cvdLayout)Object).Wrapper); 
             return true ;
        }

        public bool RemoveItem(IxveVo.vdLayout Object)
        {
            return  Wrapper.RemoveItem(((cvdLayout)Object).Wrapper); 
        }

        /// <summary>
        /// Only a ToBack of exactly 1 becomes true for the underlying call.
        /// </summary>
        public void ChangeOrder(IxveVo.vdLayout Object, System.Int16 ToBack)
        {
             Wrapper.ChangeOrder(((cvdLayout)Object).Wrapper,(ToBack==1)); 
        }

        #endregion

        /// <summary>
        /// Removes the source and only then finds the destination, because the removal renumbers
        /// the items behind it. For [A, B, C], moving A before C gives [B, C] after removal, C at
        /// 1, and [B, A, C] after insertion.
        /// </summary>
        public bool MoveBefore( IxveVo.vdLayout sourceObj, IxveVo.vdLayout destObj)
        {
            cvdLayout l = (cvdLayout)sourceObj;
            cvdLayout r = (cvdLayout)destObj;
            
            int srcIndex = GetItemIndex(sourceObj);
            Wrapper.RemoveAt(srcIndex);
            int destIndex = GetItemIndex(destObj);
            Wrapper.InsertAt(destIndex, l.Wrapper);
            return true;
        }

        /// <summary>
        /// Raw position including deleted layouts, matching the positions RemoveAt and InsertAt
        /// work with. Returns -1 when the layout is not in the collection.
        /// </summary>
        private int GetItemIndex(IxveVo.vdLayout item) 
        {
            cvdLayout layout = (cvdLayout)item;
            int i = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdLayout oLayout in this.Wrapper) 
            {
                if (oLayout == layout.Wrapper) 
                {
                    return i;
                }
                i ++;
            }
            return -1;
        }

        /// <summary>
        /// Inserts one slot past the destination's position taken after the source was removed. For
        /// [A, B, C], moving C after A gives [A, B], A at 0, and [A, C, B].
        /// </summary>
        public bool MoveAfter( IxveVo.vdLayout sourceObj, IxveVo.vdLayout destObj)
        {
            cvdLayout l = (cvdLayout)sourceObj;
            cvdLayout r = (cvdLayout)destObj;
            int srcIndex = GetItemIndex(sourceObj);
            Wrapper.RemoveAt(srcIndex);
            int destIndex = GetItemIndex(destObj);
            Wrapper.InsertAt(destIndex + 1, l.Wrapper);
            return true;         
        }

        #region IEnumerable Members

        /// <summary>
        /// Snapshot enumeration: the array is sized by the filtered Count and filled with new
        /// wrappers for the layouts that pass the same filter.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int iX = 0;
            Array entities = Array.CreateInstance(typeof(object), this.Count);
            foreach (MiviTro.Professional.vdPrimaries.vdLayout layout in this.Wrapper) 
            {
                if (IgnoreDeleted) 
                {
                    if (layout.Deleted == true) 
                    {
                        continue;
                    }
                }
               
                object obj = new cvdLayout(layout);
                entities.SetValue(obj, iX);
                iX++;
            }
            return entities.GetEnumerator();
        }

        #endregion
    }

    /// <summary>
    /// Light collection wrapper. It has no cursor, but it adds a Default light and a RemoveItem
    /// that accepts any object.
    /// </summary>
    [ComVisible(true), Guid("D2B47BB5-DF3D-42f1-9BDF-71373DCA396A")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdLights))]
    public class cvdLights : cvdObject, IxveVo.vdLights, System.Collections.IEnumerable 
    {
 
        internal MiviTro.Professional.vdCollections.vdLights Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLights)mObj; }
        }

        internal cvdLights( MiviTro.Professional.vdCollections.vdLights wrapObj)
        {
            mObj = wrapObj;
        }

        private bool IgnoreDeleted
        {
            get { return cvdDocument.mIgnoreDeleted; }
        }

        #region vdLights Members

        /// <summary>
        /// With deleted lights hidden, Index counts undeleted lights only; for [L0(deleted), L1],
        /// Index 0 returns L1.
        /// </summary>
        public IxveVo.vdLight this[int Index]
        {
            get 
            {
                if (IgnoreDeleted) 
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdFigures.vdLight light in Wrapper) 
                    {
                        if (light.Deleted == false) 
                        {
                            if (i == Index) 
                            {
                                return new cvdLight(light);
                            }
                            i ++;
                        
                        }
                    }
                }
                return new cvdLight( Wrapper[Index]); 
            } 
        }

        /// <summary>
        /// Walks every light when filtering, so the result matches the numbering the indexer uses.
        /// </summary>
        public int Count
        {
            get 
            {
                
                if (IgnoreDeleted) 
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdFigures.vdLight oLayout in Wrapper) 
                    {
                        if (oLayout.Deleted == false)
                            cnt ++ ;
                    }
                    return cnt;
                }
                
                return Wrapper.Count;
            }
        }

        public IxveVo.vdLight Add(string Name)
        {
            return new cvdLight(Wrapper.Add(Name) );
        }

        public IxveVo.vdLight FindName(string Name)
        {
            MiviTro.Professional.vdFigures.vdLight light= Wrapper.FindName(Name);
            if (light == null)
                return null;
            return new cvdLight(light);
        }

        public bool AddItem(IxveVo.vdLight Object)
        {
            Wrapper.AddItem(((cvdLight)Object).Wrapper);
            return true;
        }

        /// <summary>
        /// Only ToBack equal to 1 becomes true; any other Int16 passes false.
        /// </summary>
        public void ChangeOrder(IxveVo.vdLight Object, System.Int16 ToBack)
        {
            Wrapper.ChangeOrder(((cvdLight)Object).Wrapper, (ToBack == 1));
        }

        /// <summary>
        /// Builds a new wrapper around the collection's Default light on every read, so repeated
        /// reads return distinct wrapper objects.
        /// </summary>
        public IxveVo.vdLight Default
        {
            get 
            { 
                return new cvdLight(Wrapper.Default);
            }
        }

        #endregion

        /// <summary>
        /// Takes a plain object so any COM value can be passed; anything that does not implement
        /// IxveVo.vdLight gets false without reaching the underlying collection.
        /// </summary>
        public bool RemoveItem(System.Object Item)
        {
            if (!(Item is IxveVo.vdLight))
                return false;
            cvdLight l = (cvdLight)Item;
            return Wrapper.RemoveItem(l.Wrapper);
        }

        #region IEnumerable Members

        /// <summary>
        /// Enumerates a snapshot array sized by Count, so the deleted filter applied here matches
        /// the count used for the array length.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int iX = 0;
            Array lights = Array.CreateInstance(typeof(object), this.Count);
            foreach (MiviTro.Professional.vdFigures.vdLight light in this.Wrapper) 
            {
                if (IgnoreDeleted) 
                {
                    if (light.Deleted == true) 
                    {
                        continue;
                    }
                }
               
                object obj = new cvdLight(light);
                lights.SetValue(obj, iX);
                iX++;
            }
            return lights.GetEnumerator();
        }

        #endregion
    }

    /// <summary>
    /// Line type wrapper offering only indexing, counting, creation and lookup by name; it neither
    /// enumerates nor removes items.
    /// </summary>
    [ComVisible(true), Guid("F7D458AB-75A1-4dfb-8223-6FED78062C1B")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdLineTypes))]
    public class cvdLineTypes : cvdObject, IxveVo.vdLineTypes
    {
        internal MiviTro.Professional.vdCollections.vdLineTypes Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdLineTypes)mObj; }
        }

        internal cvdLineTypes( MiviTro.Professional.vdCollections.vdLineTypes wrapObj)
        {
            mObj = wrapObj;
        }

        private bool IgnoreDeleted
        {
            get { return cvdDocument.mIgnoreDeleted; }
        }

        #region vdLineTypes Members

        /// <summary>
        /// With deleted line types hidden, Index counts undeleted entries only and walks the
        /// collection on each call.
        /// </summary>
        public IxveVo.vdLineType this[int Index]
        {
            get 
            {
                if (IgnoreDeleted) 
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLineType lnType in Wrapper) 
                    {
                        if (lnType.Deleted == false) 
                        {
                            if (i == Index) 
                            {
                                return new cvdLineType(lnType);
                            }
                            i ++;
                        
                        }
                    }
                }
                return new cvdLineType( Wrapper[Index]); 
            } 
        }

        /// <summary>
        /// Filtered count made by a full walk, using the same test as the indexer.
        /// </summary>
        public int Count
        {
            get 
            {
                
                if (IgnoreDeleted) 
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdLineType oLineType in Wrapper) 
                    {
                        if (oLineType.Deleted == false)
                            cnt ++ ;
                    }
                    return cnt;
                }
                
                return Wrapper.Count;
            }
        }

        public IxveVo.vdLineType Add(string LineTypeName)
        {
            return new cvdLineType( Wrapper.Add(LineTypeName) );
        }

        /// <summary>
        /// A name with no match yields null instead of a wrapper around null.
        /// </summary>
        public IxveVo.vdLineType FindName(string LineTypeName)
        {
            MiviTro.Professional.vdPrimaries.vdLineType lt= Wrapper.FindName(LineTypeName);
            if (lt == null)
                return null;
            return new cvdLineType(lt);
        }

        #endregion
    }

    /// <summary>
    /// Section clip wrapper registered for COM with IxveVo.vdSectionClips as its default interface.
    /// </summary>
    [ComVisible(true), Guid("080F9623-B92F-4284-B1BB-D9B169F570DF")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdSectionClips))]
    public class cvdSectionCLips : cvdObject, IxveVo.vdSectionClips, System.Collections.IEnumerable 
    {
 
        internal MiviTro.Professional.vdCollections.vdSectionClips Wrapper
        {
            get { return (MiviTro.Professional.vdCollections.vdSectionClips)mObj; }
        }

        internal cvdSectionCLips(MiviTro.Professional.vdCollections.vdSectionClips wrapObj)
        {
            mObj = wrapObj;
        }

        private bool IgnoreDeleted
        {
            get { return cvdDocument.mIgnoreDeleted; }
        }

        #region vdSectionClips Members

        /// <summary>
        /// With deleted clips hidden, Index counts undeleted clips only; for [S0, S1(deleted), S2],
        /// Index 1 returns S2.
        /// </summary>
        public IxveVo.vdSectionClip this[int Index]
        {
            get 
            {
                if (IgnoreDeleted) 
                {
                    int i = 0;
                    foreach (MiviTro.Professional.vdObjects.vdSectionClip entity in Wrapper) 
                    {
                        if (entity.Deleted == false) 
                        {
                            if (i == Index) 
                            {
                                return new cvdSectionClip(entity);
                            }
                            i ++;
                        
                        }
                    }
                }
                return new cvdSectionClip( Wrapper[Index]); 
            } 
        }

        /// <summary>
        /// Walks every clip when filtering, so the count agrees with the indexer's numbering.
        /// </summary>
        public int Count
        {
            get 
            {
                
                if (IgnoreDeleted) 
                {
                    int cnt = 0;
                    foreach (MiviTro.Professional.vdObjects.vdSectionClip oLayout in Wrapper) 
                    {
                        if (oLayout.Deleted == false)
                            cnt ++ ;
                    }
                    return cnt;
                }
                
                return Wrapper.Count;
            }
        }

        /// <summary>
        /// Creates a named clip through the underlying collection and sets its origin from the
        /// point wrapped by OriginPoint. The direction is built as a Vector from the Direction
        /// point's wrapped value, and only then is the clip passed to AddItem. Both vdxyz arguments
        /// must be cvdxyz instances for the casts to succeed.
        /// </summary>
        public IxveVo.vdSectionClip Add(string Name, IxveVo.vdxyz OriginPoint, IxveVo.vdxyz Direction, System.Int16 CaluculateNormal)
        {
            MiviTro.Professional.vdObjects.vdSectionClip oRet= Wrapper.Add(Name);
			oRet.OriginPoint = ((cvdxyz)OriginPoint).Wrapper;
			oRet.Direction=new MiviTro.Geometry.Vector (  ((cvdxyz)Direction).Wrapper );
			Wrapper.AddItem(oRet);
            return new cvdSectionClip(oRet );
        }

        

        public IxveVo.vdSectionClip FindName(string Name)
        {
            MiviTro.Professional.vdObjects.vdSectionClip ly = Wrapper.FindName(Name);
            if (ly == null)
                return null;
            return new cvdSectionClip(ly);
        }

        public bool AddItem(IxveVo.vdSectionClip Object)
        {
             Wrapper.AddItem(((cvdSectionClip)Object).Wrapper); 
             return true ;
        }

        /// <summary>
        /// Returns the underlying collection's own success flag for the wrapped clip.
        /// </summary>
        public bool RemoveItem(IxveVo.vdSectionClip Object)
        {
            return  Wrapper.RemoveItem(((cvdSectionClip)Object).Wrapper); 
        }

        /// <summary>
        /// Clears the underlying collection in one call, whatever the deleted filter is set to.
        /// </summary>
        public void RemoveAll()
        {
            Wrapper.RemoveAll();
        }

        #endregion

        #region IEnumerable Members

        /// <summary>
        /// Enumerates a snapshot array sized by the filtered Count and filled with new wrappers for
        /// each clip that passes the same deleted test.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            int iX = 0;
            Array entities = Array.CreateInstance(typeof(object), this.Count);
            foreach (MiviTro.Professional.vdObjects.vdSectionClip e in this.Wrapper) 
            {
                if (IgnoreDeleted) 
                {
                    if (e.Deleted == true) 
                    {
                        continue;
                    }
                }
                
                object obj = new cvdSectionClip(e);
                entities.SetValue(obj, iX);
                iX++;
            }
            return entities.GetEnumerator();
        }

        #endregion
    }



}

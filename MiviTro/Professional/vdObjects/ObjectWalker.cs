using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.Serialization;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdObjects
{


    /// <summary>
    /// Walk an object graph containing arbitrary topology (including arbitrary cycles)
    /// </summary>
    public sealed class ObjectWalker :BaseObject, IEnumerable, IEnumerator
    {
        /// <summary>
        /// Graph walker that visits each engine object once; ObjectIDGenerator tracks identity, so
        /// cycles and shared references do not loop.
        /// </summary>
        public object mEventContextObject;
        public event FilterObjectEventHandler FilterObject;
        /// <summary>
        /// A null object is never added; the default without a handler is to add, and a handler can
        /// clear the flag to reject.
        /// </summary>
        private bool RaiseOnFilterObject(object obj)
        {
            bool add = true;
            if (obj == null) return false;
            if (FilterObject != null) FilterObject(this, obj,ref add);
            return add;
        }

        /// <summary>
        /// Gets the number of objects waiting to be walked.
        /// </summary>
        public long StackCount
        {
            get { return m_toWalk.Count; }
        }
        
        /// <summary>
        /// Pending objects; being a stack, the walk is depth-first and children are visited in
        /// reverse field order.
        /// </summary>
        private Stack m_toWalk = new Stack();

        /// <summary>
        /// Initializes a new instance of the <see cref="ObjectWalker"/> class.
        /// </summary>
        /// <param name="root">The outer object where the ObjectWalker will walk and test each one its properties.</param>
        public ObjectWalker(object root)
        { Schedule(root, null, null); }


        /// <summary>
        /// Returns a <see cref="T:System.Collections.IEnumerator"></see> that can be used to iterate through the collection.
        /// </summary>
        /// <returns>
        /// An <see cref="T:System.Collections.IEnumerator"></see> that can be used to iterate through the collection.
        /// </returns>
        public IEnumerator GetEnumerator() { return this; }
        /// <summary>
        /// Sets the enumerator to its initial position, which is before the first element in the collection.
        /// </summary>
        public void Reset() { throw new NotSupportedException("Resetting the enumerator is not supported."); }
        object m_current;
        /// <summary>
        /// Gets the current element in the collection.
        /// </summary>
        /// <returns>The current element in the collection.</returns>
        public object Current { get { return m_current; } }

        /// <summary>
        /// Remembers every object seen, so a second reach of the same instance is skipped; it grows
        /// for the life of the walker.
        /// </summary>
        private ObjectIDGenerator moobjIdGen = new ObjectIDGenerator();

        //terminal types are:
        // 1. primitives - ToString()-able or not
        // 2. enums - not handled before the CLR 2.0 (new GetEnumUnderlying())
        // 3. unsafe pointers - problem for some unsafe users, but not to us
        // 4. all marked serializable types
        // 5. strings (potentially covered by #4 
        // 6. all the basic types that already implement enumerator, and fault if we recurse
        private bool IsTerminalObject(object data, Type t)
        {
            // Any type marked serializable counts as terminal, so such an object is never walked
            // into even when it is an engine object.
            bool isterminal = t.IsPrimitive || t.IsEnum ||
                t.IsPointer || data is string || t.IsSerializable;
            if (isterminal) return isterminal;
            if (data == null) return isterminal;
            // Beyond those, only engine objects and engine arrays are walked; every other
            // reference type stops the walk.
            isterminal = !(data is vdBaseObject || data is IvdArray);
            // A deleted engine object is also terminal, so nothing reachable only through it is
            // found.
            if (!isterminal)
                if (data is IvdDeleted)
                    if (((IvdDeleted)data).Deleted) isterminal = true;
            return isterminal;
        }

        // Schedule terminal types and collections for processing
        private void Schedule(object toSchedule, Type t, FieldInfo fi)
        {
            if (toSchedule == null) return;
            if (t == null)
                t = toSchedule.GetType();
            // A collection is expanded immediately into its items rather than pushed itself, so
            // each element is tested on its own.
            if (IsTerminalObject(toSchedule, t)) return;

            // If the object is a collection, schedule all the weak contained objects
            if (toSchedule is IEnumerable)
            {
                // Recursion happens here through nested collections; items that are not
                // collections are pushed.
                foreach (object o in (IEnumerable)toSchedule) Schedule(o, null, null);
            }
            // Otherwise schedule the contained object for processing
            else
                m_toWalk.Push(toSchedule);
        }
        /// <summary>
        /// Advances the enumerator to the next element of the collection.
        /// </summary>
        /// <returns>
        /// true if the enumerator was successfully advanced to the next element; false if the enumerator has passed the end of the collection.
        /// </returns>
        public bool MoveNext()
        {		// Implementation of the Iterator pattern
            if (m_toWalk.Count == 0) return false;
            m_current = m_toWalk.Pop();
            Type t = m_current.GetType();
            if (!IsTerminalObject(m_current, t))
            {
                //if not visited
                bool firstVisit;
                // A repeated visit still returns true with Current set to the repeat, so
                // enumeration can yield the same object more than once.
                moobjIdGen.GetId(m_current, out firstVisit);
                if (!firstVisit) return true;

                // Schedule all the interesting fields
                foreach (FieldInfo fi in
                    t.GetFields(BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance))
                {
                    // Fields marked IgnoreFromObjectWalker are not followed; that is how
                    // back-references such as owners can be cut from the walk.
                    object[] flags = fi.GetCustomAttributes(
                        typeof(IgnoreFromObjectWalkerAttribute), false);
                    if (flags == null || flags.Length == 0)
                        Schedule(fi.GetValue(m_current), fi.FieldType, fi);
                }
            }
            return true;
        }
        private vdArray<vdBaseObject> Search(object objtoserach,bool findone)
        {
            bool firstVisit;
            // The target is registered as visited first, so the search never walks into the object
            // being looked for.
            moobjIdGen.GetId(objtoserach, out firstVisit);
            vdArray<vdBaseObject> res = new vdArray<vdBaseObject>();

            if (m_toWalk.Count == 0) return res;
            do
            {		// Implementation of the Iterator pattern
                object current = m_toWalk.Pop();
                Type t = current.GetType();
                if (!IsTerminalObject(current, t))
                {
                    //if not visited
                    moobjIdGen.GetId(current, out firstVisit);
                    if (!firstVisit) continue;

                    foreach (FieldInfo fi in t.GetFields(BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance))
                    {
                        // The test passes null as the value, so it rests on the declared field
                        // type alone; primitive, enum, string and serializable fields are skipped
                        // here without the ignore attribute being checked.
                        if (!IsTerminalObject(null, fi.FieldType))
                        {
                            
                            // Reference equality; a field holding the target is a match and is not
                            // walked further.
                            if (fi.GetValue(current) == objtoserach)
                            {
                                res.AddItem(current as vdBaseObject);
                                // With findone, the loop stops after the first matching field, and
                                // the outer loop then ends as well.
                                if (findone) break;
                            }
                            else
                                Schedule(fi.GetValue(current), fi.FieldType, fi);
                        }
                    }
                }
                if ((findone) && (res.Count > 0))
                    break;
            } while (m_toWalk.Count != 0);
            return res;
        }
        private static bool CompareObjectValues(object objectValue, object propvalue)
        {
            // Two nulls count as equal; one null does not.
            if ((objectValue == null) && (propvalue == null)) return true;
            if ((objectValue == null) || (propvalue == null)) return false;
            if (objectValue == propvalue) return true;

            // Doubles are compared with a tolerance of 1e-08, so values that differ only by
            // rounding still match.
            if (propvalue is double && objectValue is double)
                return Globals.AreEqual((double)propvalue, (double)objectValue, 1e-08);

            return objectValue.Equals(propvalue);
        }
        private bool IsObjectMatch(object ob, Type obtype, Type objectType, string PropertyName, object objectValue)
        {
            bool add = false;
            if (ob == null)
                return false;
            if (obtype == null)
                obtype = ob.GetType();
            if (!IsTerminalObject(ob, obtype))
            {
                // A match is the exact type, a subclass, or, for an interface, a type that
                // implements it by name.
                if ((obtype.Equals(objectType)) || (obtype.IsSubclassOf(objectType)) ||
                    ((objectType.IsInterface) && (vdProxyClasses.TypeContainsInterface(obtype, objectType.Name))))
                {
                    //objected added as a match
                    //must check the properties
                    if (PropertyName != null)
                    {
                        // A property name the type does not have means no match, not an error.
                        PropertyInfo pi = obtype.GetProperty(PropertyName);
                        if (pi != null)
                        {
                            object propvalue = pi.GetValue(ob, null);
                            if ((objectValue == null) && (propvalue == null))
                                add = true;
                            else if (CompareObjectValues(objectValue, propvalue))
                                add = true;
                        }
                    }
                    else
                        add = true;
                }
            }
            return add;
        }
        /// <summary>
        /// Each first-visited object is tested, then its fields are scheduled, so matches nested
        /// inside matches are found too.
        /// </summary>
        private vdArray<vdBaseObject> SearchTypeAndPropertyValue(Type objectType,string PropertyName, object objectValue)
        {
            vdArray<vdBaseObject> res = new vdArray<vdBaseObject>();
            if (m_toWalk.Count == 0) return res;
            do
            {		// Implementation of the Iterator pattern
                object current = m_toWalk.Pop();
                Type t = current.GetType();
                if (!IsTerminalObject(current, t))
                {
                    //if not visited

                    moobjIdGen.GetId(current, out bool firstVisit);
                    if (!firstVisit) continue;

                    if (IsObjectMatch(current as vdBaseObject, t, objectType, PropertyName, objectValue))
                        res.AddItem(current as vdBaseObject);

                    // Schedule all the interesting fields
                    foreach (FieldInfo fi in t.GetFields(BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance))
                    {
                        object[] flags = fi.GetCustomAttributes(typeof(IgnoreFromObjectWalkerAttribute), false);
                        if (flags == null || flags.Length == 0)
                            Schedule(fi.GetValue(current), fi.FieldType, fi);
                    }

                }
            } while (m_toWalk.Count != 0);
            return res;
        }
        /// <summary>
        /// Searches the graph by looking on each objects of graph for baseobject declared objects.
        /// </summary>
        /// <returns>The collections of the vdBaseObjects founded.</returns>
        public vdArray<vdBaseObject> FilterObjects()
        {
            vdArray<vdBaseObject> res = new vdArray<vdBaseObject>();
            if (m_toWalk.Count == 0) return res;
            do
            {		// Implementation of the Iterator pattern
                object current = m_toWalk.Pop();
                Type t = current.GetType();
                if (!IsTerminalObject(current, t))
                {
                    //if not visited
                    moobjIdGen.GetId(current, out bool firstVisit);
                    if (!firstVisit) continue;

                    // The filter gets the object as an engine object, so a non-engine object
                    // reaches it as null and is never added.
                    if (RaiseOnFilterObject(current as vdBaseObject))
                        res.AddItem(current as vdBaseObject);
                    // Schedule all the interesting fields
                    foreach (FieldInfo fi in t.GetFields(BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance))
                    {
                        object[] flags = fi.GetCustomAttributes(
                            typeof(IgnoreFromObjectWalkerAttribute), false);
                        if (flags == null || flags.Length == 0)
                            Schedule(fi.GetValue(current), fi.FieldType, fi);
                    }
                }
            } while (m_toWalk.Count != 0);
            return res;
        }
        /// <summary>
        /// Filters an outer object and returns all objects of the properties which are declared as specific types.
        /// </summary>
        /// <param name="OuterObject">The outer object to be walked for testing properties.</param>
        /// <param name="objectType">The type of the inner object.</param>
        /// <param name="PropertyName">Specifies if a specific inner propey name of type objectType to search.</param>
        /// <param name="objectValue">The inner property value to compare if it matches to the outer objects, can be null if only object type to be tested.To avoid testing type use <see cref="ObjectWalker.FilterObjects"/> method.</param>
        /// <returns>The collections of the objects founded.</returns>
        public static vdArray<vdBaseObject> FilterObjectsOfType(object OuterObject, Type objectType, string PropertyName, object objectValue)
        {
            if (objectType == null || OuterObject == null)
                return new vdArray<vdBaseObject>();
            ObjectWalker ow = new ObjectWalker(OuterObject);
            return ow.SearchTypeAndPropertyValue(objectType, PropertyName, objectValue);
        }
        /// <summary>
        /// Searches all objects that are referencing the object provided
        /// </summary>
        /// <param name="OuterObject">The outer object in graph</param>
        /// <param name="objToFind">Find all objects that are referencing this object in the graph defined from the root object.</param>
        /// <param name="findone">If true only the first match path is returned.</param>
        /// <returns>All the objects that referencing the provided object.</returns>
        public static vdArray<vdBaseObject> getObjectReferences(object OuterObject, object objToFind, bool findone)
        {
            // Returns null rather than an empty array when either argument is null, unlike
            // FilterObjectsOfType.
            if (objToFind == null || OuterObject == null) return null;
            ObjectWalker ow = new ObjectWalker(OuterObject);
            return ow.Search(objToFind, findone);
        }
    }
    /// <summary>
    /// Provides collection of objects where the objects from an object recursively are updated with the new transformation matrix.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ISelectedObjectArray)), Guid("5BF39D13-874E-404d-8404-2C6FB90FB45B")]
    public class SelectedObjectArray : IEnumerable, ISelectedObjectArray
    {
        /// <summary>
        /// Gets the transformed selected objects based on the elements in specific rectangular area.
        /// </summary>
        /// <param name="entities">The vdEntities to search and get the selected objects.</param>
        /// <param name="SelectionViewBox">The rectangular in world coordinates to search in vdEntities.</param>
        /// <param name="RenderingContext">The <see cref="MiviTro.Render.vdRender"/> specifies the way that "reads" objects and applies them extrusion and transformations</param>
        /// <param name="sectionClips">The clipping planes to use for search the entities.May be null.</param>
        /// <param name="IgnoreLockLayers">If true wont return any object with layer locked.Also notation objects are ignored if their layer is locked.</param>
        /// <param name="BreakOnMessage">If true the search will break after a message is processed.</param>
        /// <returns>A collection of <see cref="MiviTro.Professional.vdObjects.SelectedObject"/> objects where each of them has MatrixRelativeToView equals to result of  NormalizedEntity * WorldToView * ViewMatrix.</returns>
        public static SelectedObjectArray GetTransformedSelectedObjects(vdEntities entities, MiviTro.Geometry.Box SelectionViewBox, MiviTro.Render.vdRender RenderingContext, vdSectionClips sectionClips, bool IgnoreLockLayers, bool BreakOnMessage)
        {

            MiviTro.Geometry.gPoints SelectionViewPolygon = new gPoints();
            SelectionViewPolygon.AddRange(SelectionViewBox);

            // The global vector tolerance is tightened for the selection and then restored; it is
            // shared state, and an exception in the call leaves the tight value in place.
            double defaultValueEquality = Globals.DefaultVectorEquality;
            Globals.DefaultVectorEquality = 0.00000001;
            // A box selection always runs as crossing and never breaks on messages, whatever
            // BreakOnMessage says.
            SelectedObjectArray result = GetTransformedSelectedObjects(entities, SelectionViewPolygon, true, RenderingContext, sectionClips, IgnoreLockLayers, false);
            Globals.DefaultVectorEquality = defaultValueEquality;
            
            return result;
        }

        /// <summary>
        /// Gets the transformed selected objects based on the elements in a specific collection of vectors that defines a polygon.
        /// </summary>
        /// <param name="entities">The vdEntities to search and get the selected objects.</param>
        /// <param name="SelectionViewPolygon">The collection of vectors defines the polygon.</param>
        /// <param name="isCrossing">If true only the objects that the polygon is crossing them is returned else only the objects that are totally inside the polygon are returned.</param>
        /// <param name="RenderingContext">The <see cref="MiviTro.Render.vdRender"/> specifies the way that "reads" objects and applies them extrusion and transformations</param>
        /// <param name="sectionClips">The clipping planes to use for search the entities.May be null.</param>
        /// <param name="IgnoreLockLayers">If true wont return any object with layer locked.Also notation objects are ignored if their layer is locked.</param>
        /// <param name="BreakOnMessage">If true the search will break after a message is processed.</param>
        /// <returns>A collection of <see cref="MiviTro.Professional.vdObjects.SelectedObject"/> objects where each of them has MatrixRelativeToView equals to result of  NormalizedEntity * WorldToView * ViewMatrix.</returns>
        public static SelectedObjectArray GetTransformedSelectedObjects(vdEntities entities, MiviTro.Geometry.gPoints SelectionViewPolygon, bool isCrossing, MiviTro.Render.vdRender RenderingContext, vdSectionClips sectionClips, bool IgnoreLockLayers, bool BreakOnMessage)
        {
           
                if (isCrossing)
                {
                return GetTransformedSelectedObjectsEx(MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, entities, SelectionViewPolygon, RenderingContext, sectionClips, IgnoreLockLayers, BreakOnMessage);
                }
                else
                {
                return GetTransformedSelectedObjectsEx(MiviTro.Render.RenderSelect.SelectingMode.WindowPolygon, entities, SelectionViewPolygon, RenderingContext, sectionClips, IgnoreLockLayers, BreakOnMessage);
                }
        }
        /// <summary>
        /// Gets the transformed selected objects based on the elements in a specific collection of vectors specified a fence polygon.
        /// </summary>
        /// <param name="entities">The vdEntities to search and get the selected objects.</param>
        /// <param name="SelectionViewPolygon">The collection of vectors defines the polygon.</param>
        /// <param name="RenderingContext">The <see cref="MiviTro.Render.vdRender"/> specifies the way that "reads" objects and applies them extrusion and transformations</param>
        /// <param name="sectionClips">The clipping planes to use for search the entities.May be null.</param>
        /// <param name="IgnoreLockLayers">If true wont return any object with layer locked.Also notation objects are ignored if their layer is locked.</param>
        /// <param name="BreakOnMessage">If true the search will break after a message is processed.</param>
        /// <returns>A collection of <see cref="MiviTro.Professional.vdObjects.SelectedObject"/> objects where each of them has MatrixRelativeToView equals to result of  NormalizedEntity * WorldToView * ViewMatrix.</returns>
        public static SelectedObjectArray GetTransformedSelectedObjectsFence(vdEntities entities, MiviTro.Geometry.gPoints SelectionViewPolygon, MiviTro.Render.vdRender RenderingContext, vdSectionClips sectionClips, bool IgnoreLockLayers, bool BreakOnMessage)
        {
            return GetTransformedSelectedObjectsEx(MiviTro.Render.RenderSelect.SelectingMode.Fence, entities, SelectionViewPolygon, RenderingContext, sectionClips, IgnoreLockLayers, BreakOnMessage);
        }

        internal static SelectedObjectArray GetTransformedSelectedObjectsEx(MiviTro.Render.RenderSelect.SelectingMode mode, vdEntities entities, MiviTro.Geometry.gPoints SelectionViewPolygon, MiviTro.Render.vdRender RenderingContext, vdSectionClips sectionClips, bool IgnoreLockLayers, bool BreakOnMessage)
        {
            MiviTro.Render.vdRender.DrawStatus result = MiviTro.Render.vdRender.DrawStatus.Successed;
            int count = entities.Count;
            MiviTro.Render.RenderSelect selectRenderingContext = new MiviTro.Render.RenderSelect(RenderingContext);

            selectRenderingContext.Init();
            MiviTro.Render.PickEntityMode selectMode = MiviTro.Render.PickEntityMode.DrawOrder;
            selectRenderingContext.SetSelectionProperties(true, mode, selectMode, SelectionViewPolygon, MiviTro.Render.vdglTypes.ScanFlag.NONE, false);
            if (BreakOnMessage)
                selectRenderingContext.BreakOnMessage = WinMessages.MessageManager.BreakMessageMethod.All;
            else
                selectRenderingContext.BreakOnMessage = WinMessages.MessageManager.BreakMessageMethod.None;

            selectRenderingContext.StartDraw(true);
            SelectedObjectArray res;
            if (selectRenderingContext.Started)
            {
                // sectionClips may be null, in which case no clipping planes are applied.
                if (sectionClips != null)
                    sectionClips.ApplySectionClips(selectRenderingContext);
                // Entities are drawn from last to first, so topmost ones are picked first.
                for (int i = count - 1; i >= 0; i--)
                {
                    vdPrimaries.vdFigure ent = entities[i];
                    // A break from a draw call or a pending window message stops the scan; objects
                    // gathered so far are still returned.
                    if (result == MiviTro.Render.vdRender.DrawStatus.Break || !selectRenderingContext.IsMessageQueEmpty())
                    {
                        result = MiviTro.Render.vdRender.DrawStatus.Break;
                        break;
                    }
                    if (ent.IsVisible())
                    {
                        if (IgnoreLockLayers)
                        {
                            if (ent.Layer != null)
                                if (ent.Layer.Lock)
                                    continue;
                        }

                        // Only entities whose bounding box touches the selection area are drawn
                        // for picking.
                        if (selectRenderingContext.IsBoundaryClip(ent.BoundingBox))
                            result = ent.Draw(selectRenderingContext);
                    }

                }
                selectRenderingContext.EndDraw();
            }
            selectRenderingContext.Finish();
            
            res =new SelectedObjectArray();
            
            foreach (MiviTro.Render.RenderSelect.RenterSelectObject rob in selectRenderingContext.SelectedObjects)
            {
                // Every figure on a pick stack becomes its own selected object, so a block and the
                // figures inside it may each appear.
                for (int i = 0; i < rob.mFigStackItem.Length; i++)
                {

                    if (rob.mFigStackItem != null && rob.mFigStackItem.Length != 0)
                    {

                        MiviTro.Render.RenderSelect.FigureStackItem FigureStackItem = rob.mFigStackItem[i];
                        SelectedObject so=new SelectedObject(FigureStackItem.mFigure as MiviTro.Professional.vdPrimaries.vdFigure, FigureStackItem.mMatrix, rob.mFigStackItem, RenderingContext.View2Worldmatrix);
                        if (so.SelectedEntity!=null)

                            if(!res.Contains(so))
                                res.AddItem(so);

                    }

                }
            }
            return res;
        }

        /// <summary>
        /// Keys are the owner entities of every added item, used only by Contains.
        /// </summary>
        Dictionary<object, object> mdictionary=new Dictionary<object, object>() ;
        private void AddItem(SelectedObject obj)
        {
            mItems.AddItem(obj);
            foreach (TransformedFigure item in obj.Owners)
            {
                if (!mdictionary.ContainsKey(item.Entity))
                    mdictionary.Add(item.Entity, item.Entity);
            }
        }
        MiviTro.Generics.vdArray<SelectedObject> mItems = new MiviTro.Generics.vdArray<SelectedObject>();
        private SelectedObjectArray()
        {

        }
        /// <summary>
        /// Gets the number of element of the collection.
        /// </summary>

        public int Count
        {
            get { return mItems.Count; }
        }

        /// <summary>TransformedFigure array Current item</summary>
        /// <value>Gets the current TransformedFigure array element of the collection.</value>

        public SelectedObject this[int index] { get { return mItems[index]; } }

        /// <summary>Returns enumerator of the TransformFigure array
        /// </summary>
        /// <returns>Enumerator IDispatch object for a VB Collection object</returns>
        public System.Collections.IEnumerator GetEnumerator()
        {
            return mItems.GetEnumerator();
        }
        //Use only for select
        internal bool Contains(SelectedObject obj)
        {
            if (obj.SelectedEntity == null) return false;

            return (mdictionary.ContainsKey(obj.SelectedEntity.Entity));
        }
    }
    /// <summary>
    /// Specialized class containing a collection of TransformedFigure objects.
    /// Each element in a array is representing a cousin of the parent owner.
    /// For example the value of the first element it is the same as owner entity
    /// and the lowest cousin is the last element.Each object is representing the world transformation matrix of the entity
    /// relative to world. Matrices are matching <see cref="MiviTro.Professional.vdObjects.SelectedObject.Owners"/>array state.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ITransformedFigureArray)), Guid("4E4C2EA6-4720-4988-A6FA-E0A33BD13B26")]
    public class TransformedFigureArray :IEnumerable, ITransformedFigureArray
    {
        internal void Add(TransformedFigure item)
        {
            mItems.AddItem(item);
        }
        /// <summary>Number of elements in the collection</summary>
        public int Count
        {
            get { return mItems.Count; }
        }

        /// <summary>TransformedFigure array Current item</summary>
        /// <value>Gets the current TransformedFigure array element of the collection.</value>
        public TransformedFigure this[int index] { get { return mItems[index]; } }

        /// <summary>Returns enumerator of the TransformFigure array
        /// </summary>
        /// <returns>Enumerator IDispatch object for a VB Collection object</returns>
        public System.Collections.IEnumerator GetEnumerator()
        {
            return mItems.GetEnumerator();
        }

        MiviTro.Generics.vdArray<TransformedFigure> mItems = new MiviTro.Generics.vdArray<TransformedFigure>();

    }
    /// <summary>
    /// Defines a class of an object that has been transformed with a matrix representing the way to be transformed to get its proper position and view.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ITransformedFigure)), Guid("31B8B176-0113-4802-8C1E-979492AD00A1")]
    public class TransformedFigure :ITransformedFigure
    {
        MiviTro.Professional.vdPrimaries.vdFigure mFigure = null;
        //Object To World matrix
        MiviTro.Geometry.Matrix mObject2World;
        internal TransformedFigure(MiviTro.Professional.vdPrimaries.vdFigure figure, MiviTro.Geometry.Matrix mat)
        {
            mFigure = figure;
            mObject2World = mat;
        }
        /// <summary>
        /// Gets the entity that is objects with a transformation matrix.
        /// </summary>
        public MiviTro.Professional.vdPrimaries.vdFigure Entity { get { return mFigure; } }
        /// <summary>
        /// This matrix works as ObjectToWorld matrix that is how a entity may be positioned in world space.
        /// </summary>
        public MiviTro.Geometry.Matrix ObjectToWorldMatrix { get { return mObject2World; } }

        /// <summary>Returns a string representation of the current point.</summary>
        /// <returns>a string representation of the current point</returns>
        public override string ToString()
        {
            return string.Format("{0,-20}-{1,-5} [{2}]", mFigure,mFigure.Handle, mObject2World);     
        }
    }

    /// <summary>
    /// Used only for compatibility. Same as <see cref="MiviTro.Professional.vdObjects.TransformedFigure"/>.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ISelectedObject)), Guid("7E8DCA97-B2E7-42af-85C3-444AA86DC912")]
    public class SelectedObject : ISelectedObject
    {
        TransformedFigure mSelected;
        TransformedFigureArray mOwners = new TransformedFigureArray();
        internal SelectedObject(MiviTro.Professional.vdPrimaries.vdFigure figure, MiviTro.Geometry.Matrix FigureMatrix, MiviTro.Render.RenderSelect.FigureStackItem[] mFigStackItem, MiviTro.Geometry.Matrix view2world)
        {
            // Pick matrices are in view space; multiplying by view-to-world gives each figure's
            // world placement.
            mSelected = new TransformedFigure(figure, FigureMatrix * view2world);
            foreach (MiviTro.Render.RenderSelect.FigureStackItem item in mFigStackItem)
            {
                MiviTro.Render.RenderSelect.FigureStackItem it = item as MiviTro.Render.RenderSelect.FigureStackItem;
                // Every stack entry other than the selected figure is kept as an owner, in stack
                // order, so the last one is the top owner.
                if (it != null && it.mFigure != null && it.mFigure is MiviTro.Professional.vdPrimaries.vdFigure && it.mFigure != figure)
                {
                    TransformedFigure tf = new TransformedFigure(it.mFigure as MiviTro.Professional.vdPrimaries.vdFigure, it.mMatrix * view2world);
                    mOwners.Add(tf);
                }
            }

        }
        /// <summary>
        /// Gets the lowest to top entity selected
        /// </summary>
        public TransformedFigure SelectedEntity
        {
            get { return mSelected; }
        }
        /// <summary>
        /// Gets a collection of <see cref="MiviTro.Professional.vdObjects.TransformedFigure"/> of the parents of the selected entity.
        /// </summary>
        /// <remarks>The collection doesn't include the selected entity</remarks>
        public TransformedFigureArray Owners
        {
            get { return mOwners; }
        }
        /// <summary>
        /// Gets the top level owner fo the selected entity if any.If not returns the same as <see cref="MiviTro.Professional.vdObjects.SelectedObject.SelectedEntity"/> property.
        /// </summary>
        public TransformedFigure TopOwner
        {
            get
            {
                // With no owners, the selected entity is its own top owner.
                if (mOwners.Count == 0)
                    return SelectedEntity;
                return mOwners[mOwners.Count - 1];
            }
        }

        /// <summary>Returns a string representation of the current point.</summary>
        /// <returns>a string representation of the current point</returns>
        public override string ToString()
        {
            return string.Format("{0} -> {1,-20}-{2,-5}", SelectedEntity, TopOwner != null ? TopOwner.Entity.ToString() : "", TopOwner != null ? TopOwner.Entity.Handle.ToString() : "");
        }

    }
}

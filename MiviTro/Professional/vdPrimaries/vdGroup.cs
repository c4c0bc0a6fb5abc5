using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Professional.vdCollections;

namespace MiviTro.Professional.vdPrimaries
{
#region vdGroup Object
    using InteropServices = System.Runtime.InteropServices;
    /// <summary>
    /// vdGroup Object Class : This object represent a group of objects, a user could have many groups at the same drawing
    /// which does not depend from another, A vdFigure object could be a members of many Groups.
    /// </summary>
    [InteropServices.ComVisible(true)]
		[InteropServices.ClassInterface(InteropServices.ClassInterfaceType.None)]
		[InteropServices.ComDefaultInterface(typeof(IvdGroup))] 
		[InteropServices.Guid("191EF2BF-0EEF-42eb-8B69-C0C44C6C5B62")]
    public class vdGroup : vdObjects.vdPrimary, IEnumerable, MiviTro.Generics.IItemTypeCollection,vdCollections.IvdObjectCollectionAddItem, IvdGroup
    {
        public const string classname = "vdGroup";
        string mName;
        string mDescription;
        bool mHighLight;
        public vdGroup(vdObjects.vdDocument doc) : this()
        {
            // The document is recorded without registering the group in it, so Owner stays null
            // and Dispose will still empty the group.
            SetUnRegisterDocument(doc);
        }
        /// <summary>
        /// Constructs a vdGroup object .
        /// </summary>
        /// <param name="doc">The document that will automatically set as parent of the vdGroup object.</param>
        /// <param name="name">Sets the name of the vdGroup object.</param>
        public vdGroup(vdObjects.vdDocument doc, string name) : this(doc) 
        {
            Name = name;
        }
        /// <summary>
        /// a vdArray object that contains all the vdFigure objects that belong to the vdGroup
        /// </summary>
        [MiviTro.Serialize.IgnoreFromObjectWalker]
        MiviTro.Generics.vdArray<vdFigure> mList = new Generics.vdArray<vdFigure>();
        /// <summary>
        /// a Dictionary used to find quickly if a vdFigure is in the Group
        /// </summary>
        [MiviTro.Serialize.IgnoreFromObjectWalker]
        Dictionary<int, object> mdictionary = new Dictionary<int, object>();

        bool mSelectable = true;
        
        bool mVisibleOnForms = true;

        /// <summary>
        /// Constructs a vdGroup object .
        /// </summary>
        public vdGroup()
        {
        }
        /// <summary>
        /// Constructs a vdGroup object.
        /// </summary>
        /// <param name="name">Sets the name of the object.</param>
        public vdGroup(string name)
        {
            Name = name;
        }
        /// <summary>
        /// Releases all memory used for this vdGroup.
        /// If the property Owner of the vdGroup is Null, that means that the vdGroup is not registered to a document, then the RemoveAll
        /// Method will be executed which will empty the group and remove every reference to it.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // A group held by a collection keeps its members; only a free-standing group detaches
            // itself from every figure here.
            if (this.Owner != null)
                return;
            RemoveAll();
        }
        /// <summary>
        /// Get/Set the name of the vdGroup object.
        /// </summary>
        [MiviTro.Serialize.ScriptSerialize]
        public string Name
        {
            get
            {
                // A null name is replaced lazily, so reading Name never returns null and also
                // stores the default.
                if (this.mName == null)
                {
                    this.mName = "Unonymus";
                }
                return this.mName;
            }
            set
            {
                // An unchanged name returns before any event, history entry or validation, so
                // renaming to the same text is free.
                if (string.Compare(value, this.mName, StringComparison.InvariantCulture) == 0)
                    return;
                // Listeners can veto the rename; a false result leaves the old name and raises no
                // after-modify event.
                if (!RaiseOnBeforeModify("Name", value))
                    return;

                if (!Professional.Exceptions.InvalidTableNameException.IsTableNameValid(value))
                    throw new MiviTro.Professional.Exceptions.InvalidTableNameException();

                // Uniqueness is only enforced while the group belongs to a vdGroups collection; a
                // free group accepts any valid name.
                if (Owner != null && Owner is vdGroups)
                {
                    vdGroups lGroups = Owner as vdGroups;
                    vdGroup lTemp = lGroups.FindName(value);
                    // Finding the group itself is allowed, so a rename that the collection's
                    // lookup treats as the same name does not throw.
                    if (lTemp != null && lTemp != this)
                        throw new Professional.Exceptions.CannotRenameException(value);

                    // The collection's name index is updated before mName changes, because
                    // DictRename is handed the old name to locate the entry.
                    lGroups.DictRename(this, mName, value);
                }

                // History is recorded before the field changes, so undo can still read the
                // previous value.
                AddHistory("Name", value);

                if (value == null)
                {
                    this.mName = null;
                }
                else
                {
                    this.mName = new string(value.ToCharArray());
                }
                RaiseOnAfterModify("Name");
            }
        }
        /// <summary>
        /// Get/Set the description of the vdGroup object.
        /// </summary>
        [MiviTro.Serialize.ScriptSerialize("")]
        public string Description
        {
            get
            {
                if (this.mDescription == null)
                {
                    this.mDescription = "";
                }
                return this.mDescription;
            }
            set
            {
                // Description skips name validation and uniqueness checks; any string, including
                // null, is accepted.
                if (this.mDescription == value)
                    return;
                if (!RaiseOnBeforeModify("Description", value))
                    return;
                AddHistory("Description", value);

                if (value == null)
                {
                    this.mDescription = null;
                }
                else
                {
                    this.mDescription = new string(value.ToCharArray());
                }
                RaiseOnAfterModify("Description");
            }
        }
        
        /// <summary>
        /// Get/Set the selectillity of all members of the vdGroup object.
        /// </summary>
        [MiviTro.Serialize.ScriptSerialize(true)]
        public bool Selectable
        {
            get 
            {
                return this.mSelectable;
            }
            set 
            {
                if (this.mSelectable == value)
                    return;
                if (!RaiseOnBeforeModify("Selectable", value))
                    return;
                AddHistory("Selectable", value);
                this.mSelectable = value;
                RaiseOnAfterModify("Selectable");
            }
        }
        /// <summary>
        /// Get/Set if the vdGroup object is highlighted.
        /// </summary>
        public bool HighLight
        {
            get { return this.mHighLight; }
            set 
            {
                // Equal values return early so no history entry or modify events are produced.
                if (this.HighLight.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("HighLight", value))
                    return;

                AddHistory("HighLight", value);
                
                this.mHighLight = value;
                RaiseOnAfterModify("HighLight");
            }
        }
        /// <summary>
        /// returns the members count of the vdGroup
        /// </summary>
        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }
        /// <summary>
        /// Indicates if the vdGroup object would like to be visible is a list view.
        /// </summary>
        public bool VisibleOnForms
        {
            get { return this.mVisibleOnForms; }
            set 
            {
                // No events or history are raised here, so this flag is not undoable.
                this.mVisibleOnForms = value;
            }
        }
        public vdFigure this[int index]
        {
            get
            {
                return mList[index];
            }
        }
        /// <summary>
        /// Releases all memory used for this vdGroup.
        /// This Method will remove every reference to it from vdFigure object that existis in the vdGroup.
        /// </summary>
        public void RemoveAll()
        {
            // Each figure drops its own reference to this group before the lists are cleared,
            // keeping both sides consistent.
            foreach (vdFigure ent in mList)
            {
                ent.RemoveFromGroup(this);
            }
            mdictionary.Clear();
            mList.RemoveAll();
        }
        /// <summary>
        /// Adds a vdFigure to the vdGroup.
        /// If the vdFigure is already added nothing will happen.
        /// </summary>
        /// <param name="value">The vdFigure to be added at the vdGroup collection</param>
        public void AddItem(vdFigure value)
        {
            if (value == null)
                return;
            // The dictionary keyed by Id keeps membership unique; a second add of the same figure
            // does nothing.
            if (FindItem(value)) 
                return;
     
            // Dictionary, list and the figure's back-reference must all be updated together, or
            // FindItem and enumeration will disagree.
            mdictionary.Add(value.Id, value);

            this.mList.AddItem(value);
            
            value.AddToGroup(this);
        }
        /// <summary>
        /// Adds a vdFigure to the vdGroup an alias to the AddItem method.
        /// </summary>
        /// <param name="item">The object vdFigure or vdGroup to be added to the vdGroup</param>
        public void Add(object item)
        {
            AddItem(item as vdFigure);
        }
        /// <summary>
        /// Adds all objects which belongs to vdEntities collection.
        /// </summary>
        /// <param name="set">A vdEntities object</param>
        public void AddRange(vdEntities set)
        {
            foreach(vdFigure item in set)
            {
                AddItem(item);
            }
        }
        /// <summary>
        /// Adds all objects which belongs to vdSelection collection.
        /// </summary>
        /// <param name="set">A vdSelection object</param>
        public void AddRange(vdSelection set)
        {
            foreach (vdFigure item in set)
            {
                AddItem(item);
            }
        }
        /// <summary>
        /// Adds all objects which belongs a vdGroup collection.
        /// </summary>
        /// <param name="group">A vdGroup object</param>
        public void AddRange(vdGroup group)
        {
            foreach (vdFigure item in group)
            {
                AddItem(item);
            }
        }
        /// <summary>
        /// Removes the vdFigure object which exist at the position defined by the Index parameter.
        /// </summary>
        /// <param name="Index">The position of member that will be removed</param>
        public void RemoveAt(int Index)
        {
            // Bounds are checked first so the dictionary is not touched when the index is out of
            // range.
            if (!mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException
                    ("vdArray:((index < 0) || (index >= this._size))");

            // The entry is read before RemoveAt, since afterwards the index points at a different
            // figure.
            vdFigure item = mList[Index];
            mdictionary.Remove(item.Id);
            mList.RemoveAt(Index);
            item.RemoveFromGroup(this);
        }

        /// <summary>
        /// Removes the vdFigure object from the vdGroup and removes the vdGroup reference from the vdFigure.
        /// </summary>
        /// <param name="Object">The vdFigure to remove</param>
        public bool RemoveItem(vdFigure Object)
        {
            if (Object == null)
                return false;

            // Membership is decided by Id through the dictionary, not by scanning the list.
            if (!FindItem(Object))
            {
                return false;
            }

            mdictionary.Remove(Object.Id);

            // The back-reference is only removed when the list actually held the figure.
            bool remove = mList.RemoveItem(Object);
            if (remove)
                Object.RemoveFromGroup(this);
            return remove;
        }

        /// <summary>
        /// Indicates whether the vdFigure object already exists in the vdGroup.
        /// </summary>
        /// <param name="item">The vdFigure to find</param>
        public bool FindItem(vdFigure item)
        {
            if (item == null)
                return false;
            return mdictionary.ContainsKey(item.Id);
        }
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            // Fields are written directly to bypass validation, events and history while loading.
            if (fieldname == "Name")
            {
                this.mName = (string)value;
            }
            else if (fieldname == "Description")
            {
                this.mDescription = (string)value;
            }
            else if (fieldname == "Selectable")
            {
                this.mSelectable = (bool)value;
            }
            else if (fieldname == "HighLight")
            {
                this.mHighLight = (bool)value;
            }
            else if (fieldname == "_Item" && value != null)
            {
                // Each stored item goes through AddItem, so duplicates are dropped and figures get
                // their back-reference to the group.
                this.AddItem((vdFigure)value);
                return true;
            }
            else
                return false;

            return true;
        }
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(this.mName, "Name");
            serializer.Serialize(this.mDescription, "Description");

            // Defaults are omitted: Selectable is written only when false, HighLight only when
            // true; the loader keeps the defaults otherwise.
            if (this.mSelectable == false)
                serializer.Serialize(this.mSelectable, "Selectable");
            if (this.mHighLight == true)
                serializer.Serialize(this.mHighLight, "HighLight");

            // The count includes deleted figures although they are skipped below, so it can exceed
            // the number of "_Item" entries.
            serializer.Serialize(this.mList.Count, "_Count");

            foreach (vdFigure ent in this.mList)
            {
                if (ent.Deleted)
                    continue;
                serializer.Serialize(ent, "_Item");
            }
        }
        public override void MatchProperties(vdObjects.vdPrimary _from, vdObjects.vdDocument thisdocument)
        {

        }
        public override void InitializeProperties()
        {
            // Members are detached first so reinitialising does not leave figures pointing at this
            // group.
            this.RemoveAll();
			this.mDescription = "";
            this.mName = "Unonymus";
            this.mSelectable = true;
            this.mHighLight = false;

            base.InitializeProperties();
        }
        public override string ToString()
        {
            return base.ToString() + ' ' + this.Count.ToString() + " Items";
        }
        #region IEnumerable - Enumerator
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }

        public override void InternalSetOwner(vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
        }

        internal override bool SetDocument(vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);

            return true;
        }
        #endregion
        /// <summary>
        /// Calculates the boundingboc of the group.
        /// </summary>
        public Geometry.Box BoundingBox()
        {
            if (this.Document != null)
            {
                // Undo recording and modify events are suspended while bounding boxes are
                // gathered; every Push is paired with a Pop below.
                this.Document.UndoHistory.PushEnable(false);
                this.Document.FreezeModifyEvents.Push(true);
            }

            // An empty group yields a default Box with nothing added.
            Geometry.Box box = new Geometry.Box();

            foreach (vdFigure fig in this)
            {
                box.AddBox(fig.BoundingBox);
            }

            if (this.Document != null)
            {
                this.Document.UndoHistory.PopEnable();
                this.Document.FreezeModifyEvents.Pop();
            }

            return box;

        }

        internal void DrawBoundingBoxView(MiviTro.Render.vdRender render)
        {
            MiviTro.Geometry.Box box = this.BoundingBox();
            // The box is moved into view space before widening, so the margin is in view units.
            box.TransformBy(render.CurrentMatrix);
            // Widens by twice the scaled grip size in pixels so the frame clears the grips; e.g.
            // grip size 5 and pixel size 0.1 add 1.0.
            box.AddWidth(render.GlobalProperties.GripSizeScaled * render.PixelSize * 2);
            // Pen and matrix pushes are undone in reverse order after drawing.
            render.PushToViewMatrix();
            render.PushPenstyle(render.GlobalProperties.GroupGripColor, 0.0);
            render.DrawBoundBox(this, box);
            render.PopPenstyle();
            render.PopMatrix();
        }

        public void AddItem(object value)
        {
            this.Add(value);
        }

        [System.ComponentModel.Browsable(false)]
        public Type ItemType
        {
            get
            {
                return typeof(vdFigure);
            }
        }
    }
    #endregion
}

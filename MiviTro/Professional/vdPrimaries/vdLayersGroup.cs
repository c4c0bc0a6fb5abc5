/*
 * Keeps a named, ordered list of layers with an Id-keyed dictionary for membership tests, and
 * links groups into a hierarchy through GroupOwner. Adding a layer pushes it up through every
 * owner in the chain. Removing one pushes the removal down to those groups in the same
 * vdLayersGroups owner whose GroupOwner is this group. mList and mdictionary are kept in step by
 * AddItem, RemoveAt, RemoveItem and RemoveAll. Renaming through Name keeps an owning
 * vdLayersGroups lookup in step, and vdLayersFilter can use a group as its source of candidate
 * layers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Exceptions;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// A named set of layers. A layer added here is also added to GroupOwner, and a layer removed
    /// here is also removed from groups owned by this one, so each parent stays a superset of its
    /// children.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayersGroup))]
    [Guid("48ADF486-8E1C-43b9-89ED-DE9F0251F441")]
    public class vdLayersGroup : vdPrimary, IEnumerable, IvdLayersGroup
    {
        public const string classname = "vdLayersGroup";
        #region Constructors

        public vdLayersGroup()
            : base()
        {
        }
        public vdLayersGroup(vdDocument Document, String name)
            : base()
        {
            this.SetUnRegisterDocument(Document);
            // Goes through the Name setter, so the name is validated, checked against any owner
            // lookup and recorded in history.
            Name = name;
        }
        #endregion
        #region Members
        String mName;
        public String Name
        {
            get
            {
                if (mName == null)
                    mName = "Unonymus";
                return mName;
            }
            set
            {
                // An unchanged name returns early without raising events or adding history.
                if (String.Compare(value, mName, StringComparison.InvariantCulture) == 0)
                    return;
                if (!this.RaiseOnBeforeModify("Name", value))
                    return;
                if (!InvalidTableNameException.IsTableNameValid(value))
                    throw new InvalidTableNameException();
                // A name already used by another group in the owning vdLayersGroups is rejected,
                // and the lookup is renamed before mName changes.
                if (this.Owner != null && this.Owner is vdLayersGroups )
                {
                    vdLayersGroups dic = this.Owner as vdLayersGroups ;
                    vdLayersGroup _object = dic.FindName(value);
                    if (_object != null && _object != this)
                        throw new CannotRenameException(value);
                    dic.DictRename(this, mName, value);
                }
                AddHistory("Name", value);
                if (value == null)
                    mName = null;
                else
                    mName = new String(value.ToCharArray());
                this.RaiseOnAfterModify("Name");
            }
        }
        public int Count
        {
            get
            {
                return mList.Count;
            }
        }
        /// <summary>
        /// Layers in insertion order; enumeration, the indexer and Serialize use this list.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdArray<vdLayer> mList = new vdArray<vdLayer>();
        /// <summary>
        /// Maps a layer Id to the layer for FindItem and holds the same layers as mList.
        /// </summary>
        [IgnoreFromObjectWalker]
        Dictionary<int, Object> mdictionary = new Dictionary<int, Object>();
        /// <summary>
        /// Defaults to true and is only read and written through VisibleOnForms here.
        /// </summary>
        bool mVisibleOnForms = true;

        public bool VisibleOnForms
        {
            get { return mVisibleOnForms; }
            set { mVisibleOnForms = value; }
        }

        public vdLayer this[int index]
        {
            get
            {
                return mList[index];
            }
        }
        public void RemoveAll()
        {
            this.mdictionary.Clear();
            mList.RemoveAll();
        }
        public void AddItem(vdLayer value)
        {
            if (value == null)
                return;
            if (FindItem(value))
                return;
            // Membership is by layer Id; a second layer with the same Id is treated as already
            // present.
            this.mdictionary.Add(value.Id, value);
            mList.AddItem(value);
            // Propagates upward recursively through each GroupOwner chain.
            if (this.GroupOwner != null)
                this.GroupOwner.AddItem(value);
        }
        public void Add(object item)
        {
            AddItem(item as vdLayer );
        }
        public void AddRange(vdLayersGroup group)
        {
            // Each layer goes through AddItem, so layers already present are skipped and new ones
            // also reach GroupOwner.
            foreach (vdLayer layer in group)
                this.AddItem(layer);
        }
        public void RemoveAt(int Index)
        {
            if (!mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            // Captured before removal so its Id can leave the dictionary and child groups can be
            // updated afterwards.
            vdLayer _item = mList[Index];
            mdictionary.Remove(_item.Id);
            mList.RemoveAt(Index);
            // Child groups lose the layer only after this group has.
            this.RemoveFromNextGroups(_item);
        }
        public bool RemoveItem(vdLayer Object)
        {
            if (Object == null)
                return false;
            if (!FindItem(Object))
                return false;
            mdictionary.Remove(Object.Id);
            bool _res = mList.RemoveItem(Object);
            // _res reports only mList's removal; the dictionary and the child groups are updated
            // either way.
            this.RemoveFromNextGroups(Object);
            return _res;
        }
        /// <summary>
        /// Only sibling groups in the same vdLayersGroups owner are searched, and removal recurses
        /// down through their own children.
        /// </summary>
        private void RemoveFromNextGroups(vdLayer layer)
        {
            // E.g. with A owning B and B owning C, removing a layer from A removes it from B,
            // whose RemoveItem then removes it from C.
            if (this.Owner != null && this.Owner is vdLayersGroups)
                foreach (vdLayersGroup group in (this.Owner as vdLayersGroups))
                    if (group.GroupOwner != null && group.GroupOwner.Equals(this))
                        group.RemoveItem(layer);
        }
        public bool FindItem(vdLayer item)
        {
            if (item == null)
                return false;
            // Matches by Id only, so a different layer object with the same Id counts as present.
            return mdictionary.ContainsKey(item.Id);
        }
        public override void MatchProperties(MiviTro.Professional.vdObjects.vdPrimary _from, vdDocument thisdocument)
        {
        }
        public override void InitializeProperties()
        {
            this.RemoveAll();
            mName = "Unonymus";
            base.InitializeProperties();
        }
        public override string ToString()
        {
            // For example, a group named Walls with 3 layers appends " 3 Items (Walls)" to the
            // base text.
            return base.ToString() + " " + Count.ToString() + " Items (" + this.Name + ")";
        }
        #endregion

        #region IEnumerable
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        #endregion
        vdLayersGroup mGroupOwner;
        public vdLayersGroup GroupOwner
        {
            get { return mGroupOwner; }
            // Assigning an owner pushes every current layer up into it. Replacing the owner does
            // not remove layers from the previous one.
            set
            { 
                this.mGroupOwner = value;
                if (this.mGroupOwner != null)
                    foreach (vdLayer layer in this)
                        this.mGroupOwner.AddItem(layer);
            }
        }
        #region IVDSerialise
        public override bool DeSerialize(DeSerializer deserializer, string fieldname,
            object value)
        {
            // Base fields are handled first; an _Item with a null value matches no branch and
            // returns false.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            else if (fieldname == "Name")
                mName = (String)value;
            else
                if (fieldname == "_Item" && value != null)
                {
                    // Re-adding during load also pushes the layer into mGroupOwner if it has
                    // already been read.
                    this.AddItem((vdLayer)value);
                    return true;
                }
            else
                if (fieldname == "GroupOwner")
                    mGroupOwner = (vdLayersGroup)value;
            else
                return false;
            // GroupOwner is stored in the field directly, so the setter's push of existing layers
            // into the owner does not run during load.
            return true;
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mName, "Name");
            // The owner is written before the layer list.
            serializer.Serialize(mGroupOwner, "GroupOwner");
            mList.Serialize(serializer);
        }
        #endregion
    }
}

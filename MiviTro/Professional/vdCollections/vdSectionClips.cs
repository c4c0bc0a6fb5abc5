using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.Resources;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Serialize;
using vdDocument = MiviTro.Professional.vdObjects.vdDocument;
using vdPrimary = MiviTro.Professional.vdObjects.vdPrimary;

namespace MiviTro.Professional.vdCollections
{
    using MiviTro.Professional.Constants;
    /// <summary>Represent a collection of <see cref="vdSectionClip"/>.</summary>
    [System.ComponentModel.TypeConverter]
    [System.ComponentModel.Editor(typeof(vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [GlobalizedCategory("Collections")] [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IvdSectionClips))]
    [System.Runtime.InteropServices.GuidAttribute("38B15CBA-F0A5-4E88-B63C-699D946810B9")]
    public sealed class vdSectionClips : vdBaseObject, IEnumerable, ISectionClips, IvdSectionClips, IItemTypeCollection, IvdObjectCollectionAddItem
    {
        public const string classname = "vdSectionClips";
        /// <summary>
        /// Starts from the render's current status, so a render that is already breaking draws
        /// nothing. The loop also stops as soon as a message is waiting in the queue, returning
        /// Break.
        /// </summary>
        internal vdRender.DrawStatus Draw(vdRender render)
        {
            vdRender.DrawStatus retValue = render.StatusDraw;
            foreach (vdSectionClip sectionClip in this)
            {
                if ((retValue == vdRender.DrawStatus.Break) || !render.IsMessageQueEmpty())
                {
                    retValue = vdRender.DrawStatus.Break;
                    break;
                }
                if (sectionClip.Enable)
                {
                    // The result is overwritten on each pass, so the status returned comes from
                    // the last enabled clip that was drawn.
                    retValue = sectionClip.Draw(render);
                }
            }

            return retValue;
        }
        public void CreateSectionCoverFacesList(vdRender render, IntPtr vdContext, IRenderListItem listItem)
        {
            // When the render belongs to an object with a document, the document builds the cover
            // faces and the clips in this list are not used.
            vdBaseObject ownerbase = render.OwnerObject as vdBaseObject;
            if (ownerbase != null && ownerbase.Document != null)
            {
                ownerbase.Document.CreateSectionCoverFacesList(render, vdContext, listItem);
                return;
            }

            foreach (vdSectionClip item in this)
            {
                item.CreateSectionCoverFacesList(render, vdContext, listItem);
            }


        }

        /// <summary>
        /// Clips are only detached when this list has no owner.
        /// </summary>
        public override void Dispose()
        {
            if (Owner == null)
                this.RemoveAll();
            base.Dispose();
        }

        /// <summary>Updates all <see cref="vdSectionClip"/>s in the List. </summary>
        public void Update()
        {
            foreach (vdSectionClip sectionclip in this)
            {
                sectionclip.Update();
            }
        }
        public System.Array GetNotDeletedItems()
        {
            int notdeletedCount = 0;
            foreach (vdSectionClip item in this)
            {
                if (!item.Deleted) notdeletedCount++;
            }

            Array tempArray = Array.CreateInstance(typeof(vdSectionClip), notdeletedCount);

            notdeletedCount = 0;
            foreach (vdSectionClip item in this)
            {
                if (!item.Deleted)
                {
                    tempArray.SetValue(item, notdeletedCount++);
                }
            }
            return tempArray;
        }

        public override string ToString()
        {
            int notdeletedCount = 0;
            foreach (vdSectionClip item in this)
            {
                if (!item.Deleted) notdeletedCount++;
            }
            return notdeletedCount.ToString() + " Items";
        }

        /// <summary>
        /// Always returns true, whatever the base call returns.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdSectionClip item in this)
            {
                item.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }

        //members
        Dictionary<int, object> mdictionary = new Dictionary<int, object>();
        vdArray<vdSectionClip> mList = new vdArray<vdSectionClip>();
        public vdSectionClips()
        {
        }
        public IListPosition ListPosition { get { return (IListPosition)mList; } }
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        public vdSectionClip this[int index]
        {
            get
            {
                return this.mList[index];
            }
        }
        [System.ComponentModel.Browsable(false)]
        public vdSectionClip Last
        {
            get
            {
                if (Count == 0)
                    return null;
                return this[Count - 1];
            }
        }

        public ISectionClip GetItemAtIndex(int index)
        {
            return this[index];
        }
        /// <summary>Gets number of enable <see cref="vdSectionClip"/>s</summary>
        public int NumofValid
        {
            get
            {
                int cnt = 0;
                foreach (vdSectionClip sectionclip in this)
                {
                    if (sectionclip.Enable)
                        cnt++;
                }
                return cnt;
            }
        }
        /// <summary>Gets the number of elements actually contained in the vdArray.</summary>
        public int Count
        {
            get
            {
                return this.mList.Count;
            }
        }

        /// <summary>Sets the owner of the vdSectionClip.  </summary>
        /// <param name="owner">The owner </param>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Clips are owned by this list only while the list itself has an owner; clearing the
            // list's owner clears theirs too.
            vdBaseObject instance = owner == null ? null : this;
            foreach (vdBaseObject sectionclip in this)
            {
                sectionclip.InternalSetOwner(instance);
            }
        }
        /// <summary>Returns a unique name for vdSectionClips.  </summary>
        /// <param name="prefix">String</param>
        public string getUniqueTableName(string prefix)
        {
            // A fresh Guid suffix makes a clash unlikely. The loop raises the counter until no
            // clip has the name, giving names such as prefix1_ followed by the Guid.
            string guid = Guid.NewGuid().ToString();
            int counter = 0;
            string name;
            do
            {
                counter++;
                name = prefix + counter.ToString() + "_" + guid;
            } while (FindName(name) != null);
            return name;
        }

        /// <summary>Returns true if the item exists in the collection.</summary>
        /// <param name="item"></param>
        public bool FindItem(vdSectionClip item)
        {
            if (item == null)
            {
                return false;
            }
            return mdictionary.ContainsKey(item.Id);
        }
        private bool InternalAddItem(vdSectionClip value, bool checkExist)
        {
            if (value == null)
            {
                return false;
            }
            if (checkExist)
            {
                if (this.FindItem(value))
                {
                    Professional.Exceptions.DublicateItemInCollection.Execute(value, this.Document);
                    return false;
                }
                
            }
            // A registered document may veto the add, in which case nothing is stored.
            if (Document != null && IsDocumentRegister)
            {
                if (!Document.RaiseOnAddItem(value)) return false;
            }
            mdictionary.Add(value.Id, value);
            return mList.AddItem(value);
        }
        /// <summary>Adds an vdSectionClip at the end of the vdArray.</summary>
        /// <param name="Object">The vdSectionClip to be added at the end of the vdArray.</param>
        public void AddItem(vdSectionClip value)
        {
            if (value == null)
            {
                return;
            }
            // A name that matches an existing clip, ignoring case, is rejected without any report.
            // This check runs before the Id duplicate check.
            if (FindName(value.Name) != null)
            {
                return;
            }
            if (!this.InternalAddItem(value, true))
                return;
            // Ownership and document are set only after the clip is stored, and the after-add
            // event is raised last.
            value.InternalSetOwner(this);
            value.SetDocument(Document, !IsDocumentRegister);
            if (Document != null)
            {
                // Records a history entry for the Deleted flag, so an undo can remove the clip
                // again.
                value.AddHistoryEx("Deleted", true);
            }
            if (Document != null && IsDocumentRegister)
                Document.RaiseOnAfterAddItem(value);
        }

        public void Add(object item)
        {
            this.AddItem(item as vdSectionClip);
        }

        /// <summary>Removes all items from the collection.</summary>
        public void RemoveAll()
        {
            if (mList == null)
            {
                return;
            }
            // Ownership is cleared only for clips this list owns, so a clip also held elsewhere
            // keeps its owner.
            foreach (vdSectionClip item in this)
            {
                if (item.Owner == this)
                    item.InternalSetOwner(null);
            }
            mdictionary.Clear();
            this.mList.RemoveAll();
        }
        /// <summary>Removes the first occurrence of a specific vdSectionClip.</summary>
        /// <param name="Object">The vdSectionClip to remove.</param>
        public bool RemoveItem(vdSectionClip Object)
        {
            if (!FindItem(Object))
                return false;
            mdictionary.Remove(Object.Id);
            bool retVal = mList.RemoveItem(Object);
            if (retVal && Object.Owner == this)
                Object.InternalSetOwner(null);
            return retVal;
        }

        /// <summary>
        /// Removes the element at the specified index of the vdArray.
        /// </summary>
        /// <param name="Index">The zero-based index of the element to remove.</param>
        public void RemoveAt(int Index)
        {
            if (!mList.IsValidRemoveIndex(Index))
            {
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            vdSectionClip item = this[Index];
            mdictionary.Remove(item.Id);
            if (item.Owner == this)
                item.InternalSetOwner(null);
            mList.RemoveAt(Index);
        }

        /// <summary>
        /// Change the order of the items in the collection.
        /// </summary>
        /// <param name="Object">Object which is to be changed order in the porimary collection.</param>
        /// <param name="ToBack">Send To back order if true else bring to front order.</param>
        public void ChangeOrder(vdSectionClip Object, bool ToBack)
        {
            mList.ChangeOrder(Object, ToBack);
        }
        /// <summary>
        /// Interchange the order of the item in the collection. 
        /// </summary>
        /// <param name="Object1">Item to change from position to another.</param>
        /// <param name="Object2">Item to change from position to another.</param>
        /// <returns>If item successfull changed returns true else false.</returns>
        public bool swap(vdSectionClip Object1, vdSectionClip Object2)
        {
            return mList.Swap(Object1, Object2);
        }

        /// <summary>Inserts an element into the vdArray at the specified index</summary>
        /// <param name="Index"></param>
        /// <param name="Object"></param>
        public void InsertAt(int Index, vdSectionClip Object)
        {
            if (!this.mList.IsValidInsertIndex(Index))
            {
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            // Unlike AddItem, this skips the name check, the add event and the history entry, and
            // it sets the owner only when the list has an owner.
            if (FindItem(Object)) return;

            mdictionary.Add(Object.Id, Object);
            this.mList.InsertAt(Index, Object);

            if (Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);
        }

        /// <summary>Add a new vdSectionClip with the specific name.</summary>
        /// <param name="Name">A new name for the vdSectionClip .</param>
        /// <returns>The existing vdSectionClip with this name, or the newly added one.</returns>
        public vdSectionClip Add(string Name)
        {
            vdSectionClip item = FindName(Name);
            if (item != null)
            {
                return item;
            }

            item = new vdSectionClip();
            item.Name = Name;
            AddItem(item);
            return item;
        }

        /// <summary>Returns the vdSectionClip with the given name, or null if none exists. </summary>
        /// <param name="Name">The name to search for, compared case-insensitively.</param>
        public vdSectionClip FindName(string Name)
        {
            foreach (vdSectionClip item in this)
            {
                // The comparison ignores case, so names that differ only in case clash.
                if (string.Compare(item.Name, Name, true) == 0)
                {
                    return item;
                }
            }
            return null;
        }

        /// <summary>Returns true if the given coordinate is in enable section clip.</summary>
        /// <param name="pt">A valid 3d point of type gPoint.</param>
        /// <returns>True if point is visible else false.</returns>
        public bool IsSectionVisible(gPoint pt)
        {
            return IsSectionVisible(pt, null);
        }

        public bool IsSectionVisible(gPoint pt, Matrix object2World)
        {
            // A null point is treated as not visible.
            if (pt == (gPoint)null)
            {
                return false;
            }
            int index = 0;
            foreach (vdSectionClip sectionclip in this)
            {
                // Disabled and deleted clips are skipped and do not count toward the limit.
                if (!sectionclip.Enable || sectionclip.Deleted)
                {
                    continue;
                }
                if (!sectionclip.IsSectionVisible(pt, object2World))
                {
                    return false;
                }
                // At most six active clips are tested; any clip after the sixth is ignored.
                if (index >= 5)
                {
                    break;
                }
                index++;
            }
            return true;
        }

        /// <summary>Returns true if the given points are in enable section clip.</summary>
        /// <param name="pts">A valid set of points of type gPoints.</param>
        /// <returns>True if point is visible else false.</returns>
        public bool IsSectionVisible(gPoints pts, Matrix object2World)
        {
            if (pts == null)
            {
                return false;
            }
            int index = 0;
            foreach (vdSectionClip sectionclip in this)
            {
                if (!sectionclip.Enable || sectionclip.Deleted)
                {
                    continue;
                }
                if (!sectionclip.IsSectionVisible(pts, object2World))
                {
                    return false;
                }
                if (index >= 5)
                {
                    break;
                }
                index++;
            }
            return true;
        }

        /// <summary>Clip a line defined with 2 endpoints.</summary>
        /// <param name="p1">First point of the line</param>
        /// <param name="p2">Second point of the line</param>
        /// <param name="npt1">Resulting first endpoint</param>
        /// <param name="npt2">Resulting second endpoint</param>
        /// <returns>True if point is visible else false.</returns>
        public bool ClipLine(gPoint p1, gPoint p2, ref gPoint npt1, ref gPoint npt2)
        {
            // The endpoints are copied first, and each clip then narrows the same pair in place,
            // so the output is clipped against all the active clips tested in turn.
            npt1.CopyFrom(p1);
            npt2.CopyFrom(p2);

            int index = 0;
            foreach (vdSectionClip sectionclip in this)
            {
                if (!sectionclip.Enable || sectionclip.Deleted)
                {
                    continue;
                }
                // If any one clip hides the whole segment, the method returns false and npt1 and
                // npt2 may already hold partly clipped values.
                if (!sectionclip.ClipLine(npt1, npt2, ref npt1, ref npt2))
                {
                    return false;
                }
                if (index >= 5)
                {
                    break;
                }
                index++;
            }
            return true;
        }

        /// <summary>Test a given list of points</summary>
        /// <param name="pts">List of points</param>
        public ClipTestFlag CLipPoints(gPoints pts)
        {
            ClipTestFlag clipTest = ClipTestFlag.CompletelyVisible;

            int index = 0;
            foreach (vdSectionClip sectionclip in this)
            {
                if (!sectionclip.Enable || sectionclip.Deleted)
                {
                    continue;
                }
                // Flags from every clip are combined with bitwise or, starting from
                // CompletelyVisible.
                clipTest |= sectionclip.CLipPoints(pts);
                if (index >= 5)
                {
                    break;
                }
                index++;
            }
            // When one clip hides the points and another shows them in part, the mix is reported
            // as PartialVisible.
            if (clipTest == (ClipTestFlag.InVisible | ClipTestFlag.PartialVisible))
                clipTest = ClipTestFlag.PartialVisible;
            return clipTest;
        }

        /// <summary>Test a number of given lists of points</summary>
        /// <param name="pts_arr">List of lists of points</param>
        public ClipTestFlag CLipPoints(vdArray<gPoints> pts_arr)
        {
            ClipTestFlag clipTest = ClipTestFlag.CompletelyVisible;

            int index = 0;
            foreach (vdSectionClip sectionclip in this)
            {
                if (!sectionclip.Enable || sectionclip.Deleted)
                {
                    continue;
                }
                clipTest |= sectionclip.CLipPoints(pts_arr);
                if (index >= 5)
                {
                    break;
                }
                index++;
            }
            if (clipTest == (ClipTestFlag.InVisible | ClipTestFlag.PartialVisible))
                clipTest = ClipTestFlag.PartialVisible;
            return clipTest;
        }

        /// <summary>Apply SectionClips to the render object.</summary>
        /// <param name="render">A valid vdRender instance</param> 
        public void ApplySectionClips(vdRender render)
        {
            render.ApplySectionClips(this);
        }

        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Deleted clips are left out, and the count written matches the number of items
            // written after it.
            int cnt = 0;
            foreach (vdSectionClip value in this)
            {
                if (value.Deleted)
                    continue;
                cnt++;
            }
            serializer.Serialize(cnt, "_Count");
            foreach (vdSectionClip value in this)
            {
                if (value.Deleted)
                    continue;
                serializer.Serialize(value, "_Item");
            }
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            // Items that are read back go through AddItem, so a clip whose name or Id is already
            // present is dropped.
            if (fieldname == "_Item" && value != null)
            {
                AddItem(value as vdSectionClip);
                return true;
            }
            return mList.DeSerialize(deserializer, fieldname, value);
        }

        public ISectionClip FindFromId(int Id)
        {
            if (!mdictionary.ContainsKey(Id))
            {
                return null;
            }
            return mdictionary[Id] as ISectionClip;
        }

        public ISectionClip GetItem(int index)
        {
            return this[index];
        }
        public bool FindItem(ISectionClip item)
        {
            return FindItem(item as vdSectionClip);
        }

        [System.ComponentModel.Browsable(false)]
        public Type ItemType
        {
            get
            {
                return typeof(vdSectionClip);
            }
        }

        /// <summary>
        /// Goes through Add(object), which casts to a clip, so a value of another type is ignored.
        /// </summary>
        public void AddItem(object value)
        {
            Add(value);
        }

    }
}

/*
 * Holds an ordered collection of vdMappedImage and passes its owner and document down to every
 * item. Items marked Deleted stay in the array. CopyFrom, Serialize and ToString skip them, while
 * Count, the indexer, Transformby and Update include them. Serialization writes the live count as
 * "_Count" and then one "_Item" per live item. DeSerialize feeds each non-null "_Item" back
 * through AddItem.
 */
namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Render;
    using MiviTro.Serialize;

    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdMappedImages)), Guid("89E1CC25-7D49-4682-876E-8BAE489C00B5"), 
     Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor)), MiviTro.Serialize.GlobalizedCategory("Collections")]
    public sealed class vdMappedImages : vdBaseObject , IEnumerable, IvdMappedImages
    {
        public const string classname = "vdMappedImages";
        // Fields
        private vdArray<vdMappedImage> m_items = new vdArray<vdMappedImage>();

        // Methods
        public vdMappedImages()
        {
        }

        /// <summary>
        /// Null is ignored. The item is attached to this collection and gets its document,
        /// unregistered when this collection's document is not registered. The add event is raised
        /// only for a registered document.
        /// </summary>
        public void AddItem(vdMappedImage item)
        {
            if (item == null)
            {
                return;
            }
            this.m_items.AddItem(item);
            item.InternalSetOwner(this);
            item.SetDocument(base.Document, !base.IsDocumentRegister);
            if (base.Document != null)
            {
                item.AddHistoryEx("Deleted", true);
            }
            if ((base.Document != null) && base.IsDocumentRegister)
            {
                base.Document.RaiseOnAfterAddItem(item);
            }
        }

        public void Add(object item)
        {
            this.AddItem(item as vdMappedImage);
        }

        /// <summary>
        /// Clears this collection, then deep-copies each live item. Deleted items are not carried
        /// over.
        /// </summary>
        public void CopyFrom(vdMappedImages from)
        {
            this.RemoveAll();
            foreach (vdMappedImage image in from)
            {
                if (!image.Deleted)
                {
                    vdMappedImage item = new vdMappedImage();
                    // The document must be set before CopyFrom, so that vdMappedImage.CopyFrom
                    // finds it and inserts the image copy into this document's Images table.
                    item.SetUnRegisterDocument(base.Document);
                    item.CopyFrom(image);
                    this.AddItem(item);
                }
            }
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            // A null "_Item" is not added and falls through to the array's own handling.
            if ((fieldname == "_Item") && (value != null))
            {
                this.AddItem((vdMappedImage) value);
                return true;
            }
            return this.m_items.DeSerialize(deserializer, fieldname, value);
        }

        public override void Dispose()
        {
            base.Dispose();
            // Items are released only when nothing owns this collection.
            if (base.Owner == null)
            {
                this.RemoveAll();
            }
        }

        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // Stops at the first item that reports the searched object.
            if (!args.IsObjectFound)
            {
                foreach (vdMappedImage image in this.m_items)
                {
                    image.GetTableDependecies(args);
                    if (args.IsObjectFound)
                    {
                        break;
                    }
                }
            }
        }

        public IEnumerator GetEnumerator()
        {
            return this.m_items.GetEnumerator();
        }

        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Children are owned by this collection while it has an owner and are detached when it
            // loses one.
            vdBaseObject childOwner = (owner == null) ? null : ((vdBaseObject) this);
            foreach (vdBaseObject child in this)
            {
                child.InternalSetOwner(childOwner);
            }
        }

        public void RemoveAll()
        {
            foreach (vdMappedImage image in this)
            {
                // Only items still owned by this collection are detached, so an item moved to
                // another owner is left alone.
                if (image.Owner == this)
                {
                    image.InternalSetOwner(null);
                }
            }
            this.m_items.RemoveAll();
        }

        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Live items are counted first so that "_Count" equals the number of "_Item" entries
            // written below.
            int liveCount = 0;
            foreach (vdMappedImage image in this)
            {
                if (!image.Deleted)
                {
                    liveCount++;
                }
            }
            serializer.Serialize(liveCount, "_Count");
            foreach (vdMappedImage image2 in this)
            {
                if (!image2.Deleted)
                {
                    serializer.Serialize(image2, "_Item");
                }
            }
        }

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
            {
                return false;
            }
            foreach (vdMappedImage image in this)
            {
                image.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }

        public override string ToString()
        {
            int shownCount = 0;
            foreach (vdMappedImage image in this)
            {
                if (!image.Deleted)
                {
                    shownCount++;
                }
            }
            return (shownCount.ToString() + " Items");
        }

        public void Transformby(Matrix mat)
        {
            foreach (vdMappedImage image in this)
            {
                image.Transformby(mat);
            }
        }

        /// <summary>
        /// Marks every item's native binding stale; each is rebuilt on its next GetBindPtr call.
        /// </summary>
        public void Update()
        {
            foreach (vdMappedImage image in this)
            {
                image.UpdateBinds(false);
            }
        }

        // Properties
        [Browsable(false)]
        public int Count
        {
            get
            {
                // Includes items marked Deleted, unlike ToString.
                return this.m_items.Count;
            }
        }

        public vdMappedImage this[int index]
        {
            get
            {
                return this.m_items[index];
            }
        }
    }
}

/*
 * Models one building storey in the IFC model. It owns a product collection and a property group,
 * and passes document, owner, registration, update and transform calls on to the group or to each
 * product. Changes to the name, long name, description, visibility and deleted flag are recorded
 * in history. A rename must first be accepted by the owning named table, if there is one. The
 * global id is created on first read or set through ISetIFCGlobalId, which also indexes it in the
 * document. Serialize writes fields by name, and DeSerialize matches the same names.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using System.Drawing.Design;
using MiviTro.Professional.vdObjects;

namespace ixvoTo
{
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("B5DFD2B7-0F0A-4F5A-BF0C-3F866612D781"), ComDefaultInterface(typeof(IvdIFCBuildingStorey))]
    public sealed class ixvoToBuildingStorey : ixvoToBaseObject, IIFCDocument, MiviTro.Serialize.IvdProxySerializer, MiviTro.Serialize.IVDSerialise, MiviTro.Serialize.IvdDeleted, INamedObject, IvdIFCBuildingStorey, ISetIFCGlobalId
    {
        #region IvdIFCBuildingStorey Members

        private ixvoToPropertiesGroup mPropertiesGroup = new ixvoToPropertiesGroup();
        public ixvoToPropertiesGroup PropertiesGroup
        {
            get
            {
                return this.mPropertiesGroup;
            }
        }
        /// <summary>
        /// Property Although the IFCGlobalId is readonly but Serialization is handled correctly for the old drawings or for the drawings that the IFCGlobalId is
        /// modified through automations.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("IFC")]
        public string IFCGlobalId
        {
            // Reading this property can change state: the id is generated on the first read when
            // none is stored. After that, every read, Serialize and the blank-name fallback in
            // Name all see the same value.
            get
            {
                if (this.mGlobalId == string.Empty)
                {
                    this.mGlobalId = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
                }

                return this.mGlobalId;
            }
        }
        /// <summary>
        /// An empty argument is replaced by a freshly encoded GUID. After the id is stored, the
        /// storey is added to its document's global id table only when a document is already
        /// attached; otherwise nothing is indexed here.
        /// </summary>
        void ISetIFCGlobalId.SetIFCGlobalId(string globalid)
        {
            if (globalid == "")
            {
                globalid = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
            }
            this.mGlobalId = globalid;
            if (this.IFCDocument != null)
            {
                this.IFCDocument.AddToGlobalIdTable(this);
            }
        }
        private string mGlobalId = "";
        #endregion

        #region IvdProxySerializer Members

        /// <summary>
        /// Base fields are written first, then six named fields whose names DeSerialize must match
        /// exactly. Reading IFCGlobalId here generates an id if none existed, so a saved storey
        /// always carries one.
        /// </summary>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(this.Name, "Name");
            serializer.Serialize(this.IFCGlobalId, "IFCGlobalId");
            serializer.Serialize(this.LongName, "LongName");
            serializer.Serialize(this.Description, "Description");
            serializer.Serialize(this.PropertiesGroup, "PropertiesGroup");
            serializer.Serialize(this.mitems, "mitems");
        }
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            // The base class gets the first chance at each field; this class's names are checked
            // only when the base declines.
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            else if (fieldname == "mitems")
            {
                this.mitems = (ixvoToProducts)value;
            }
            else if (fieldname == "Name")
            {
                // The name is written straight to the field, skipping the setter, so a loaded name
                // is not passed through the owner table, not recorded in history and not replaced
                // when blank.
                this.mName = (string)value;
            }
            else if (fieldname == "IFCGlobalId")
            {
                this.mGlobalId = (string)value;
            }
            else if (fieldname == "LongName")
            {
                // LongName and Description go through their setters, so loading them records
                // history entries.
                this.LongName = (string)value;
            }
            else if (fieldname == "Description")
            {
                this.Description = (string)value;
            }
            else if (fieldname == "PropertiesGroup")
            {
                this.mPropertiesGroup = (ixvoToPropertiesGroup)value;
            }
            else
            {
                // An unrecognised field name returns false so that the caller can handle it.
                return false;
            }
            return true;
        }
        #endregion

        #region ICloneable Members

        public override object Clone()
        {
            // The copy gets its own cloned products and property group but keeps the same global
            // id string. Visible and Deleted are not assigned, so the copy starts visible and not
            // deleted.
            ixvoToBuildingStorey newobj = new ixvoToBuildingStorey();
            // Name goes through the setter, so the copy records a history entry, and a blank name
            // is replaced by the type name and global id.
            newobj.Name = this.Name;
            newobj.LongName = this.LongName;
            newobj.Description = this.Description;
            newobj.mitems = this.mitems.Clone() as ixvoToProducts;
            newobj.mPropertiesGroup = this.PropertiesGroup.Clone() as ixvoToPropertiesGroup;
            newobj.mGlobalId = mGlobalId;
            return newobj;
        }

        #endregion

        #region IIFCDocument Members

       internal override bool SetIFCDocument(ixvoToDocument ifcdocument)
        {
            // When the base rejects the document, false is returned and the products and property
            // group keep their previous document.
            if (!base.SetIFCDocument(ifcdocument))
            {
                return false;
            }

            this.mitems.SetIFCDocument(ifcdocument);
            this.PropertiesGroup.SetIFCDocument(ifcdocument);
            return true;
        }
        #endregion

        public override string ToString()
        {
            // Returns the description rather than the name, so the result is empty until a
            // description is set.
            return this.Description;
        }

        #region IvdBuildingProduct Members
        private ixvoToProducts mitems = new ixvoToProducts();
        public ixvoToBuildingStorey()
        {
        }
        public ixvoToProducts Products
        {
            get { return this.mitems; }
        }

        #endregion

        #region INamedObject Members
        private String mName = "Undefined";
        [System.ComponentModel.BrowsableAttribute(false)]
        public String Name
        {
            get
            {
                return this.mName;
            }
            set
            {
                string newvalue = value;
                // A blank or whitespace name becomes the type name followed by the global id, for
                // example "ixvoToBuildingStorey" plus the id, which keeps names non-empty.
                if (newvalue.Trim() == "")
                {
                    newvalue = string.Format("{0} {1}", this.GetType().Name, IFCGlobalId);
                }
                // When the owner is a named table of storeys, it must accept the rename. If Rename
                // returns false, the setter leaves the name unchanged and records no history.
                IvdNamedTable<ixvoToBuildingStorey> otable = this.Owner as IvdNamedTable<ixvoToBuildingStorey>;
                if (otable != null)
                {
                    if (!otable.Rename(this, newvalue))
                    {
                        return;
                    }
                }

                // History is recorded with the new value before the field changes.
                this.AddHistory("Name", newvalue);
                this.mName = newvalue;
            }
        }

        #endregion

        private String mLongName = "";
        public String LongName
        {
            get
            {
                return this.mLongName;
            }
            set
            {
                this.AddHistory("LongName", value);
                this.mLongName = value;
            }
        }

        private String mDescription = "";
        public String Description
        {
            get
            {
                return this.mDescription;
            }
            set
            {
                this.AddHistory("Description", value);
                mDescription = value;
            }
        }

        #region IvdBuildingProduct Members
        /// <summary>
        /// GetBoundingBox, and GetAllEntities when it checks visibility, both read this flag.
        /// </summary>
        private bool mdeleted;
        [System.ComponentModel.BrowsableAttribute(false)]
        public bool Deleted
        {
            get { return this.mdeleted; }
            set 
            {
                this.AddHistory("Deleted", value);
                this.mdeleted = value;
            }
        }

        #endregion

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // While the storey has an owner, the storey itself becomes the owner of its products
            // and property group; when the owner is null, the children are detached as well.
            vdBaseObject powner = (owner == null) ? null : this;
            if (this.Products != null)
            {
                this.Products.InternalSetOwner(powner);
            }
            this.PropertiesGroup.InternalSetOwner(powner);
        }
        protected override void OnDocumentSelected(MiviTro.Professional.vdObjects.vdDocument document)
        {
            base.OnDocumentSelected(document);
            // The document is passed to both children, but each is registered only when this
            // storey is registered with the document, so registration follows the storey's state.
            this.Products.SetUnRegisterDocument(document);
            if (this.IsDocumentRegister)
            {
                this.Products.Register();
            }
            this.PropertiesGroup.SetUnRegisterDocument(document);
            if (this.IsDocumentRegister)
            {
                this.PropertiesGroup.Register();
            }
        }

        /// <summary>
        /// Gets The Buiding Storey BoundingBox.
        /// </summary>
        public Box GetBoundingBox()
        {
            // A deleted or hidden storey returns the box as freshly constructed. Otherwise the box
            // grows to enclose the bounding box of each product. Null and deleted products are
            // skipped, but product visibility is not checked here.
            Box box = new Box();
            if (this.Deleted || this.Visible == false)
            {
                return box;
            }
            for (int i = 0; i < this.Products.Count; i++)
            {
                ixvoToProduct ebuilding = this.Products[i];
                if (ebuilding != null)
                {
                    if (ebuilding.Deleted)
                    {
                        continue;
                    }
                    box.AddBox(this.Products[i].BoundingBox);
                }
            }
            return box;
        }
        public void Update()
        {
            // Forwards to each non-null product; the storey has no geometry of its own to update.
            for (int i = 0; i < this.Products.Count; i++)
            {
                if (this.Products[i] != null)
                {
                    this.Products[i].Update();
                }
            }
        }
        public void Transformby(Matrix mat)
        {
            // The same matrix is applied to each non-null product in turn; nothing is stored on
            // the storey itself.
            for (int i = 0; i < this.Products.Count; i++)
            {
                if (this.Products[i] != null)
                {
                    this.Products[i].Transformby(mat);
                }
            }
        }




        internal void GetAllEntities(vdEntities ents, bool checkVisibility)
        {
            // With checkVisibility true, a deleted or hidden storey adds nothing; with false, the
            // storey is always walked. The flag is also passed to each product, which applies its
            // own filtering. Entities are appended to the caller's collection, so several storeys
            // can fill one list.
            if (checkVisibility)
            {
                if (this.Deleted || this.Visible == false)
                {
                    return;
                }
            }
            foreach (ixvoToProduct prod in this.Products)
            {
                if (prod != null)
                {
                    prod.GetAllEntities(ents, checkVisibility);
                }
            }
        }

        public vdEntities GetAllEntities(bool checkVisibility)
        {
            // Convenience overload that starts from a new, empty collection.
            vdEntities entities = new vdEntities();
            this.GetAllEntities(entities,checkVisibility);
            return entities;
        }

        #region IvdBuildingProduct Members
        private bool mVisible = true;
        public bool Visible
        {
            get{return this.mVisible;}
            set
            {
                this.AddHistory("Visible", value);
                this.mVisible = value;
            }
        }

        #endregion


        #region IvdIFCBuildingStorey Members

        public double Elevation
        {
            get
            {
                // The elevation is recomputed on every read from the non-deleted products'
                // combined box, taking its lowest z. It therefore changes when products move, and
                // it uses the empty box when the storey is deleted or hidden.
                Box box = this.GetBoundingBox();
                return box.Min.z;
            }
        }

        #endregion
    }
}

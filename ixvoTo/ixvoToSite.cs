/*
 * Represents a site in the IFC model. It owns a collection of buildings, a collection of products
 * and a properties group, plus a name, an address and a global id created on demand. Ownership,
 * document selection and IFC document assignment are pushed down from the site to all three
 * children. Geometry queries (bounding box, elevation, entity gathering, Update) walk the
 * buildings first and then the products. Deleted and Visible gate the bounding box and, when
 * requested, the entity gathering. Serialize and DeSerialize use matching field names, including
 * "mitems" for buildings and "mProducts" for products.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;

namespace ixvoTo
{
    [ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdIFCSite))]
	[Guid("2AF55744-3CC3-4679-8920-7CB0EC86F7D2")]
	public sealed class ixvoToSite : ixvoToBaseObject, IIFCDocument, IIFCGlobalId, ISetIFCGlobalId, IvdIFCSite
    {
        ixvoToPropertiesGroup mPropertiesGroup = new ixvoToPropertiesGroup();
        public ixvoToPropertiesGroup PropertiesGroup
        {
            get
            {
                return mPropertiesGroup;
            }
        }
        /// <summary>
        /// Empty means no id has been assigned yet. The getter fills it on first read.
        /// </summary>
        private string mGlobalId = "";
        [GlobalizedCategory("IFC")]
        public string IFCGlobalId
        {
            get 
            {
                // The id is created on first read, so Serialize, the Name setter or any caller
                // reading IFCGlobalId fixes a value that then stays stable.
                if (mGlobalId == string.Empty)
                    mGlobalId = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
                return mGlobalId;
            }
        }
        /// <summary>
        /// Assigns an id from outside and generates one if the given id is empty. It then records
        /// the site in the document's global id table when a document is attached.
        /// </summary>
        void ISetIFCGlobalId.SetIFCGlobalId(string globalid)
        {
            if (globalid == "")
                globalid = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
            mGlobalId = globalid;
            if (IFCDocument != null)
                IFCDocument.AddToGlobalIdTable(this);
        }

        ixvoToBuildings mitems = new ixvoToBuildings();
        ixvoToProducts mproducts = new ixvoToProducts();
        string mName = "Undefined";
        vdAddress mAddress = new vdAddress();
        string mLongName = "";
        string mDescription = "";
        bool mVisible = true;
        public ixvoToSite()
            : base()
        {

        }

        public ixvoToProducts Products
        {
            get { return mproducts; }
        }
        public ixvoToBuildings Buildings
        {
            get { return mitems; }
        }
        [Browsable(false)]
        public string Name
        {
            get { return mName; }
            set
            {
                string name = value;
                // A blank name falls back to the type name plus the global id, which also forces
                // that id to be created.
                if (name.Trim() == "")
                    name = GetType().Name + " " + IFCGlobalId;
                // If the owning named table refuses the rename, neither the name nor the history
                // changes.
                IvdNamedTable<ixvoToSite> nt = Owner as IvdNamedTable<ixvoToSite>;
                if ((nt != null) && (!nt.Rename(this, name)))
                    return;
                AddHistory("Name", name);
                mName = name;
            }
        }
        public string LongName
        {
            get { return mLongName; }
            set
            {
                AddHistory("LongName", (object)value);
                mLongName = value;
            }
        }
        public string Description
        {
            get { return mDescription; }
            set
            {
                AddHistory("Description", (object)value);
                mDescription = value;
            }
        }
        public vdAddress Address
        {
            get { return mAddress; }
            set
            {
                AddHistory("Address", (object)value);
                mAddress = value;
            }
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(Name, "Name");
            // Reading the property here generates an id if it is still empty, so a written site
            // always carries one.
            serializer.Serialize(IFCGlobalId, "IFCGlobalId");
            serializer.Serialize(LongName, "LongName");
            serializer.Serialize(Description, "Description");
            serializer.Serialize(Address, "Address");
            serializer.Serialize(mitems, "mitems");
            serializer.Serialize(mproducts, "mProducts");
            serializer.Serialize(PropertiesGroup, "PropertiesGroup");
        }
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }
        public override void InternalSetOwner(vdBaseObject owner) 
        {
            base.InternalSetOwner(owner);
            // Children are owned by the site while it has an owner and are detached when the site
            // loses its owner.
            vdBaseObject ownr = owner == null ? null : this;
            Buildings.InternalSetOwner(ownr);
            Products.InternalSetOwner(ownr);
            PropertiesGroup.InternalSetOwner(ownr);
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if(base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Name and IFCGlobalId go straight into their fields, which skips the rename and
            // history. The other scalar fields pass through their setters and record history, and
            // the collections are replaced wholesale.
            if (fieldname == "Name")
                mName = (string)value;
            else if (fieldname == "IFCGlobalId")
                mGlobalId = (string)value;
            else if (fieldname == "LongName")
                LongName = (string)value;
            else if (fieldname == "Description")
                Description = (string)value;
            else if (fieldname == "Address")
                Address = (vdAddress)value;
            else if (fieldname == "mitems")
                mitems = (ixvoToBuildings)value;
            else if (fieldname == "mProducts")
                mproducts = (ixvoToProducts)value;
            else if (fieldname == "PropertiesGroup")
                mPropertiesGroup = (ixvoToPropertiesGroup)value;
            else
                return false;
            return true;
        }
        public override object Clone()
        {
            // The address and each child collection are cloned, not shared. mGlobalId is copied
            // last, so the copy keeps the source's id even if the Name setter generated one first.
            ixvoToSite s = new ixvoToSite();
            s.Name = Name;
            s.LongName = LongName;
            s.Description = Description;
            s.Address = Address.Clone() as vdAddress;
            s.mitems = mitems.Clone() as ixvoToBuildings;
            s.mproducts = mproducts.Clone() as ixvoToProducts;
            s.mPropertiesGroup = PropertiesGroup.Clone() as ixvoToPropertiesGroup;
            s.mGlobalId = mGlobalId;
            return s;
        }
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            // Each collection gets the document first. Registration follows only when this site is
            // registered.
            Buildings.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
                Buildings.Register();
            Products.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
                Products.Register();
            PropertiesGroup.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
                PropertiesGroup.Register();
        }
        internal override bool SetIFCDocument(ixvoToDocument ifcdocument)
        {
            // Children receive the document only after the base accepts it. A refusal stops
            // propagation and returns false.
            if (!base.SetIFCDocument(ifcdocument))
                return false;
            mitems.SetIFCDocument(ifcdocument);
            mproducts.SetIFCDocument(ifcdocument);
            PropertiesGroup.SetIFCDocument(ifcdocument);
            return true;
        }
        public override string ToString()
        {
            return Name;
        }

        /// <summary>
        /// Merges the boxes of every building and of each product that is non-null and not deleted.
        /// A deleted or hidden site returns an empty box.
        /// </summary>
        public MiviTro.Geometry.Box GetBoundingBox()
        {
            MiviTro.Geometry.Box b = new MiviTro.Geometry.Box();
            if (Deleted || !Visible)
                return b;
            for (int i = 0; i < Buildings.Count; i++)
            {
                b.AddBox(Buildings[i].GetBoundingBox());
            }
            for (int i = 0; i < Products.Count; i++)
            {
                ixvoToProduct p = Products[i];
                if (p == null)
                    continue;
                if (p.Deleted)
                    continue;
                b.AddBox(p.BoundingBox);
            }
            return b;

        }
        /// <summary>
        /// Refreshes children in the same order as the bounding box walk. Unlike GetBoundingBox, it
        /// skips only null products and does not check deleted or hidden state.
        /// </summary>
        public void Update()
        {
            for (int i = 0; i < Buildings.Count; i++)
            {
                Buildings[i].Update();
            }
            for (int i = 0; i < Products.Count; i++)
            {
                ixvoToProduct p = Products[i];
                if (p == null)
                    continue;
                p.Update();
            }
        }

        /// <summary>
        /// Appends to the caller's list. With checkVisibility set, a deleted or hidden site
        /// contributes nothing; without it, the site's children are always gathered. The flag is
        /// passed on unchanged to each building and to each non-null product.
        /// </summary>
        internal void GetAllEntities(vdEntities ents, bool checkVisibility)
        {
            if (checkVisibility)
            {
                if (Deleted || !Visible)
                    return;
            }
            for (int i = 0; i < Buildings.Count; i++)
                Buildings[i].GetAllEntities(ents, checkVisibility);
            foreach (ixvoToProduct p in Products)
            {
                if (p == null)
                    continue;
                p.GetAllEntities(ents, checkVisibility);
            }
        }
        /// <summary>
        /// Public entry point that starts a fresh list for the recursive walk.
        /// </summary>
        public vdEntities GetAllEntities(bool checkVisibility)
        {
            vdEntities ents = new vdEntities();
            GetAllEntities(ents, checkVisibility);
            return ents;
        }

        public bool Visible
        {
            get { return mVisible; }
            set
            {
                AddHistory("Visible", (object)value);
                mVisible = value;
            }
        }
        public double Elevation
        {
            // Recomputed from the full bounding box on every read. A deleted or hidden site yields
            // the Min of an empty Box.
            get { return GetBoundingBox().Min.z; }
        }

        bool mdeleted;
        [Browsable(false)]
        public bool Deleted
        {
            get { return mdeleted; }
            set
            {
                AddHistory("Deleted", value);
                mdeleted = value;
            }
        }
	}
}

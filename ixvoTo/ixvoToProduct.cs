/*
 * Wraps a group of drawable entities as an IFC product with a name, description, IFC type string,
 * global id and property group. Whenever its owner exposes an IFC document, the product joins that
 * document and registers in its global id table. Connections are stored as global id strings and
 * resolved lazily through that table into a cached product collection; resolving also points each
 * found product's ConnectionsOwner back at this one. AsIFCElement builds a GeometryGym element of
 * the type named by IFCType and links it to connected products already exported, so export order
 * decides which opening relations are made. Draw applies window and space colours from the
 * document's render properties.
 */
using GeometryGym.Ifc;
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Components;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
namespace ixvoTo
{
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("86CC1340-AF0A-4613-B649-308D97252E4E")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IvdIFCProduct))]
    public sealed class ixvoToProduct : vdProductGroup, IIFCDocument, IExplodedCollection, IvdIFCProduct, IIFCGlobalId, ISetIFCGlobalId, ISupportResolveReferenceObjects
    {

        #region Connections
        /// <summary>
        /// Changed only through SetIFCDocument, which also keeps the document's global id table in
        /// step with this product.
        /// </summary>
        ixvoToDocument mIfcDocument;

        /// <summary>
        /// Global ids of connected products as loaded, set or copied; this is what gets serialized,
        /// while the resolved objects live in tmp_connectionelements.
        /// </summary>
        MiviTro.Professional.vdCollections.StringArray m_connectionelements;
        /// <summary>
        /// Resolved cache; while it is non-null ResolveConnections returns at once, so it is built
        /// at most once per product.
        /// </summary>
        ixvoToProducts tmp_connectionelements;

        /// <summary>
        /// Set only by another product's ResolveConnections when that product lists this one, so it
        /// stays null until the owning product's connections are resolved.
        /// </summary>
        ixvoToProduct m_ConnectedOwner;

        internal void setConnections(string[] connectionelements)
        {
            // Replaces the stored ids but leaves any already resolved cache in place.
            m_connectionelements = new StringArray(connectionelements);
        }

        /// <summary>
        /// Returns early when already resolved, when there are no ids, or when the product has no
        /// IFC document. Ids that are missing from the table or are not products are skipped: three
        /// ids with one unknown give a cache of two. If none are found, an empty but non-null cache
        /// is still kept.
        /// </summary>
        void ResolveConnections()
        {
            if (tmp_connectionelements != null || m_connectionelements == null || m_connectionelements.Count == 0 || IFCDocument == null) return;
            tmp_connectionelements = new ixvoToProducts();
            foreach (var item in m_connectionelements)
            {
                var p = IFCDocument.GetObjectFromGlobalId(item) as ixvoToProduct;
                if (p != null)
                {
                    tmp_connectionelements.PureAdd(p);
                    // Back link that ConnectionsOwner returns and that AsIFCElement uses when this
                    // product is the filling.
                    p.m_ConnectedOwner = this;
                }
            }
        }

        /// <summary>
        /// The connections owner.
        /// </summary>
        [GlobalizedCategory("IFC")]
        [TypeConverter(typeof(CollectionTypeConverter))]
        public ixvoToProduct ConnectionsOwner
        {
            get
            {
                // Resolving this product's own connections sets the owner on other products, not
                // on this one.
                ResolveConnections();
                return m_ConnectedOwner;
            }
        }

        /// <summary>
        /// Connection elements.
        /// </summary>
        [GlobalizedCategory("IFC")]
        [TypeConverter(typeof(CollectionTypeConverter))]
        public ixvoToProducts Connections
        {
            get
            {
                ResolveConnections();
                return tmp_connectionelements;
            }
        }

        /// <summary>
        /// Used when a copy is made: the source's resolved connections are mapped through
        /// referenceObjects to their copies, and the copies' global ids become this product's ids,
        /// so a copied group points at copied products.
        /// </summary>
        void ISupportResolveReferenceObjects.ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
        {
            var from = sourcefigure as ixvoToProduct;
            if (from.Connections != null)
            {
                m_connectionelements = new StringArray();
                foreach (ixvoToProduct item in from.Connections)
                {
                    var new_item = referenceObjects.AddReference(item) as ixvoToProduct;
                    if (new_item != null)
                        m_connectionelements.AddItem(new_item.IFCGlobalId);
                }
                // An empty list becomes null, so ResolveConnections and Serialize treat the
                // product as having no connections.
                if (m_connectionelements.Count == 0) m_connectionelements = null;
            }
        }

        void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
        {
        }

        #endregion

        #region PropertiesGroup

        /// <summary>
        /// Created with the object; DeSerialize and MatchProperties replace the instance instead of
        /// filling it.
        /// </summary>
        ixvoToPropertiesGroup mPropertiesGroup = new ixvoToPropertiesGroup();
        [GlobalizedCategory("IFC"), ScriptSerialize(CanUseHandleRef = false)]
        public ixvoToPropertiesGroup PropertiesGroup
        {
            get { return mPropertiesGroup; }
        }
        #endregion

        #region AsIFCElement
        void FillIFCXproperties(IfcProduct elem)
        {
            PropertiesGroup.FillIFCXproperties(elem);
        }

        IfcElement m_ifcSavedObject;
        /// <summary>
        /// Example: IFCType "IfcWall" looks up "GeometryGym.Ifc.IfcWall", ignoring case, so
        /// "IFCWALL" also matches. The result is null when no such type exists, when it is not an
        /// IfcProduct subclass, or when it has no non-public parameterless instance constructor.
        /// Placement and representation are built by the caller.
        /// </summary>
        internal IfcProduct AsIFCElement(DatabaseIfc db, IfcProduct ifcowner, IfcObjectPlacement placement, IfcProductRepresentation rep)
        {
            IfcProduct elem = null;
            Type typeofelement = Type.GetType("GeometryGym.Ifc." + this.IFCType, false, true);
            if (typeofelement == null) return null;
            if (!typeofelement.IsSubclassOf(typeof(IfcProduct))) return null;
            System.Reflection.ConstructorInfo constructor = typeofelement.GetConstructor(
                System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance,
                    null, new Type[] { }, null);

            if (constructor == null) return null;


            elem = constructor.Invoke(null) as IfcProduct;

            if (elem == null) return null;
            // The element joins the database first and is then added under ifcowner.
            db.appendObject(elem);
            ifcowner.AddElement(elem);
            elem.Representation = rep;
            elem.Placement = placement;

            elem.Name = this.Name;
            // Reading IFCGlobalId creates an id when it is empty, so the exported element always
            // gets one.
            elem.GlobalId = this.IFCGlobalId;
            elem.Description = Description;
            FillIFCXproperties(elem);



            // Null when the created product is not an IfcElement; no relations are then made with
            // this product as host.
            m_ifcSavedObject = elem as IfcElement;
            // Each connection that was already exported gets an opening in this element filled by
            // it; connections exported later are skipped here. Example: for a wall listing a door,
            // if the door is exported first the wall makes the opening; if the wall is first, the
            // door makes it through the else branch.
            if (Connections != null)
            {
                foreach (ixvoToProduct co in Connections)
                {
                    if (co.m_ifcSavedObject != null)
                    {
                        var openelem = new IfcOpeningElement(m_ifcSavedObject, null, null);
                        openelem.mHasFillings.Add(new IfcRelFillsElement(openelem, co.m_ifcSavedObject));
                    }
                }
            }
            else if (m_ConnectedOwner != null && m_ConnectedOwner.m_ifcSavedObject != null && m_ifcSavedObject != null)
            {
                var openelem = new IfcOpeningElement(m_ConnectedOwner.m_ifcSavedObject, null, null);
                openelem.mHasFillings.Add(new IfcRelFillsElement(openelem, m_ifcSavedObject));
            }


            return elem;

        }

        #endregion

        #region Serialization

        /// <summary>
        /// Connections are written as the id string list, null when there are none; the field names
        /// must match those read in DeSerialize.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(Name, "Name");
            serializer.Serialize(IFCGlobalId, "IFCGlobalId");
            serializer.Serialize(Description, "Description"); 
            serializer.Serialize(IFCType, "IFCType");
            serializer.Serialize(PropertiesGroup, "PropertiesGroup");
            serializer.Serialize(m_connectionelements, "Connections");



        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields are written straight to the backing fields, bypassing AddHistory in the Name
            // and Description setters and the id generation in IFCGlobalId. Unknown names return
            // false.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            if (fieldname == "Name") mName = (string)value;
            else if (fieldname == "IFCGlobalId") mGlobalId = (string)value;
            else if (fieldname == "Description") mDescription = (string)value;
            else if (fieldname == "IFCType") mIFCType = (string)value;
            else if (fieldname == "PropertiesGroup") mPropertiesGroup = (ixvoToPropertiesGroup)value;
            else if (fieldname == "Connections") m_connectionelements = (StringArray)value;
            else return false;

            return true;
        }
        #endregion

        #region MatchProperties
        /// <summary>
        /// Copies identity, the global id included, and a cloned property group, so the two
        /// products do not share one group. Connections are not copied here; ResolveReferences
        /// handles them.
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);

            ixvoToProduct from = _from as ixvoToProduct;
            if (from == null) return;
            Name = from.Name;
            Description = from.Description;
            mIFCType = from.mIFCType;
            mPropertiesGroup = from.PropertiesGroup.Clone() as ixvoToPropertiesGroup;
            mGlobalId = from.mGlobalId;

        }
        #endregion

        #region IFCDocument

        [Browsable(false)]
        public ixvoToDocument IFCDocument
        {
            get { return mIfcDocument; }
        }
        /// <summary>
        /// Returns false, changing nothing, when asked to move from one document to a different
        /// one. Passing null removes the product from the old document's id table. Setting the same
        /// document again re-adds it to the table. The property group always follows the same
        /// document.
        /// </summary>
        internal bool SetIFCDocument(ixvoToDocument ifcdocument)
        {
            if (mIfcDocument != null && ifcdocument != null && mIfcDocument != ifcdocument) return false;
            if (ifcdocument == null && mIfcDocument != null)
                mIfcDocument.RemoveGlobalIdTable(this);

            PropertiesGroup.SetIFCDocument(ifcdocument);
            mIfcDocument = ifcdocument;
            if (mIfcDocument != null)
                mIfcDocument.AddToGlobalIdTable(this);
            return true;
        }
        protected override void OnOwnerChanged()
        {

            base.OnOwnerChanged();


            // With a new owner the product joins the owner's IFC document, if the owner has one,
            // and takes on its drawing document. With no owner it leaves its IFC document.
            if (Owner != null)
            {
                if (Owner is IIFCDocument) SetIFCDocument((Owner as IIFCDocument).IFCDocument);
                if (Document != null) SetUnRegisterDocument(Document);
                PropertiesGroup.InternalSetOwner(this);
            }
            else
            {
                SetIFCDocument(null);
                PropertiesGroup.InternalSetOwner(null);
            }
        }
        public override void Dispose()
        {
            base.Dispose();
            // Runs after base disposal so the document's id table drops this product.
            SetIFCDocument(null);
        }
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            if (Owner is IIFCDocument)
                SetIFCDocument((Owner as IIFCDocument).IFCDocument);
        }
        #endregion

        #region OnDocumentSelected
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            // Defaults are applied before registration, and the product registers before its
            // property group.
            UtilsForOpen.EnsureFigureDocumentDefaults(this);
            if (IsDocumentRegister) Register();
            PropertiesGroup.SetUnRegisterDocument(document);
            if (IsDocumentRegister) PropertiesGroup.Register();
        }
        #endregion

        #region ToString
        public override string ToString()
        {
            // Gives, for example, "ixvoToProduct(IfcWall) - Anonymous - " followed by the handle.
            return string.Format("ixvoToProduct({0}) - {1} - {2}", IFCType, Name, Handle.ToString());
        }
        #endregion

        #region IFCElementType
        /// <summary>
        /// The constructors store these names through ToString as IFCType, so AsIFCElement can only
        /// create a type whose name matches a GeometryGym class.
        /// </summary>
        [ComVisible(true)]
        public enum IfcElementTypeName
        {
            Default = 0,
            IfcBuildingElementProxy = 1,
            IfcBeam = 2,
            IfcColumn = 3,
            IfcCovering = 4,
            IfcCurtainWall = 5,
            IfcDoor = 6,
            IfcFooting = 7,
            IfcMember = 8,
            IfcPile = 9,
            IfcPlate = 10,
            IfcRailing = 11,
            IfcRamp = 12,
            IfcRampFlight = 13,
            IfcRoof = 14,
            IfcSlab = 15,
            IfcStair = 16,
            IfcStairFlight = 17,
            IfcWall = 18,
            IfcWindow = 19,
            IfcVirtualElement = 20,
            IfcCivilElement = 21,
            IfcDistributionElement = 22,
            IfcElementAssembly = 23,
            IfcSystemFurnitureElement = 24,
            IfcGeographicElement = 25,
            IfcTransportElement = 26,
            IfcSpace = 27,


        }
        #endregion

        /// <summary>
        /// An empty id stands for "not yet assigned" and is filled in on first read of IFCGlobalId.
        /// </summary>
        string mDescription = "";
        string mIFCType = "";
        string mGlobalId = "";
        string mName = "Anonymous";
        public ixvoToProduct()
            : base()
        {
        }
        public ixvoToProduct(vdDocument doc, string name, string description, IfcElementTypeName ifctype, vdFigure representation)
            : this(doc, name, description, ifctype, new vdEntities(new vdFigure[] { representation }))
        {
        }
        /// <summary>
        /// Passes an empty global id, so a new one is generated on first use; each entity of the
        /// representation is added to this group.
        /// </summary>
        public ixvoToProduct(vdDocument doc, string name, string description, IfcElementTypeName ifctype, vdEntities representation)
            : this(doc, name, description, "", ifctype.ToString())
        {
            if (representation != null)
            {
                foreach (vdFigure item in representation)
                {
                    Entities.AddItem(item);
                }
            }
        }
        internal ixvoToProduct(vdDocument doc, string name, string description, string globalid, string ifctype)
        {
            SetUnRegisterDocument(doc);
            setDocumentDefaults();

            // Null arguments fall back to the field defaults; the global id is trimmed, so one
            // made of blanks becomes empty and is regenerated later. ifctype is stored as given.
            if (name == null) name = "Anonymous";
            if (description == null) description = "";
            if (globalid == null) globalid = "";

            mName = name;
            mDescription = description;
            globalid = globalid.Trim();
            mGlobalId = globalid;
            mIFCType = ifctype;
        }

        #region Overridden properties

        #region Description
        [GlobalizedCategory("IFC"), ScriptSerialize("")]
        public string Description
        {
            get { return mDescription; }
            set
            {
                AddHistory("Description", value);
                mDescription = value;
            }
        }
        #endregion

        #region IFCType

        [GlobalizedCategory("IFC")]
        [ScriptSerialize]
        public string IFCType
        {
            get { return mIFCType; }
            set { mIFCType = value; }
        }
        #endregion

        #region IFCGlobalId
        [GlobalizedCategory("IFC")]
        [ScriptSerialize]
        public string IFCGlobalId
        {
            get
            {
                // The new encoded GUID is kept from then on but is not added to the document's id
                // table here.
                if (mGlobalId == string.Empty) mGlobalId = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
                return mGlobalId;
            }
        }
        void ISetIFCGlobalId.SetIFCGlobalId(string globalid)
        {
            // An empty id is replaced by a fresh one; the product is then entered in the table
            // under the new id.
            if (globalid == "")
                globalid = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
            mGlobalId = globalid;
            if (IFCDocument != null)
                IFCDocument.AddToGlobalIdTable(this);

        }
        #endregion

        #region Name
        [GlobalizedCategory("IFC")]
        [ScriptSerialize]
        public string Name
        {
            get { return mName; }
            set
            {
                AddHistory("Name", value);
                mName = value;
            }
        }
        #endregion

        #endregion

        #region IExplodedCollection Members

        IvdObjectCollection IExplodedCollection.ExplodedCollection
        {
            get
            {
                // Exploding a product puts its parts in the collection that owns the IFC document
                // when there is one, and otherwise in this product's own owner.
                if (IFCDocument != null) return (IFCDocument.Owner as IvdObjectCollection);
                return (Owner as IvdObjectCollection);
            }
        }

        #endregion

        #region Visible
        public bool Visible
        {
            get { return visibility == vdFigure.VisibilityEnum.Visible; }
            // Setting false always gives Invisible, whatever other visibility state was there
            // before.
            set { visibility = (value == true) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible; }
        }
        #endregion

        #region Invalidate
        /// <summary>
        /// Marks specific figure to redraw.
        /// </summary>
        [SuppressMessage("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes")]
        public override void Invalidate()
        {
            // Inside an IFC document only the bounding box area is redrawn, at the active render's
            // pixel size. Nothing is invalidated when the product has no document or active
            // render, or is hidden.
            if (IFCDocument == null) { base.Invalidate(); return; }
            if (Document == null) return;
            if (Document.ActiveActionRender == null) return;
            if (!IsVisible()) return;
            Box box = new Box(BoundingBox);
            double pixsize = Document.ActiveActionRender.PixelSize;
            Document.Invalidate(box, pixsize);
        }


        #endregion

        #region Update
        public override void Update()
        {
            base.Update();
            // The IFC document's bounding box is refreshed after this product's own update so it
            // includes the new extents.
            if (IFCDocument != null) IFCDocument.UpdateBoundingBox();
        }

        #endregion

        #region Draw
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            vdGdiPenStyle pstyle = null;
            bool locked = false;
            if (IFCDocument != null)
            {
                // The window colour applies only when the pen colour is ByBlock and the type ends
                // in IFCWINDOW, ignoring case (for example "IfcWindow"). Pure black is swapped for
                // the palette foreground, and the alpha is always taken from the configured
                // colour.
                if (PenColor.ByBlock && IFCDocument.RenderProperties.IFCWindowColor != Color.Empty && IFCType.EndsWith("IFCWINDOW", StringComparison.InvariantCultureIgnoreCase))
                {
                    var col = IFCDocument.RenderProperties.IFCWindowColor;
                    if (col.R == 0 && col.G == 0 && col.B == 0) col = render.Palette.Forground;
                    pstyle = new vdGdiPenStyle(col, IFCDocument.RenderProperties.IFCWindowColor.A);
                }
                else if (IFCDocument.RenderProperties.IFCSpaceColor != Color.Empty && IFCType.EndsWith("IFCSPACE", StringComparison.InvariantCultureIgnoreCase))
                {
                    var col = IFCDocument.RenderProperties.IFCSpaceColor;
                    if (!PenColor.ByBlock) col = PenColor.SystemColor;
                    if (col.R == 0 && col.G == 0 && col.B == 0) col = render.Palette.Forground;

                    pstyle = new vdGdiPenStyle(col, IFCDocument.RenderProperties.IFCSpaceColor.A);
                    locked = true;
                }
            }

            if(pstyle != null)
            {
                if(locked) render.LockPenStyle = pstyle;
                else render.PushPenstyle(pstyle);
            }
            var ret = base.Draw(render);
            // Cleanup matches setup: a locked style is cleared and a pushed style is popped, so
            // the render's pen state goes back to what it was before this product.
            if (pstyle != null)
            {
                if(locked)
                {
                    render.LockPenStyle = null;
                    return ret;
                }
                render.PopPenstyle();
            }
            return ret;
        }
        #endregion

        #region GetAllEntities
        /// <summary>
        /// Adds the product itself, not its member entities; when checking visibility, deleted or
        /// hidden products add nothing.
        /// </summary>
        internal void GetAllEntities(vdEntities ents, bool checkVisibility)
        {
            if (checkVisibility)
            {
                if (Deleted ||
                   (!Visible))
                    return;
            }

            ents.AddItem(this);

        }

        /// <summary>
        /// Converts object to flat entities.
        /// </summary>
        /// <returns>Returns the flat entities.</returns>
        public vdEntities GetAllEntities(bool checkVisibility)
        {
            // With checkVisibility set, a deleted or hidden product gives an empty collection.
            vdEntities ents = new vdEntities();
            GetAllEntities(ents, checkVisibility);
            return ents;
        }
        #endregion
    }
}

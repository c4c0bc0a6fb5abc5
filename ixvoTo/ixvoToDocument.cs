/*
 * Holds an IFC model as one drawing figure. Open reads an IFC file through the GeometryGym
 * database and rebuilds it as a tree of project, sites, buildings, storeys and products made of
 * drawing entities. Save walks the same tree and draws each product through an ifcrender to get
 * IFC representations, or writes a plain drawing when the name has no IFC extension. During a
 * read, a Decomposed dictionary lets each IFC product be converted at most once, and content that
 * the spatial tree does not reach is gathered into an extra site. Drawing, bounds, selection,
 * transforms and export to a drawing document all work on the entity list that the project
 * returns.
 */
namespace ixvoTo
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.InteropServices;
    using MiviTro.Geometry;
    using MiviTro.Generics;
    using MiviTro.Professional.ApplicationServices;
    using MiviTro.Professional.Components;
    using MiviTro.Professional.ComponentModel;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.Dialogs;
    using MiviTro.Professional.Filters;
    using MiviTro.Professional.ObjectSnaps;
    using MiviTro.Professional.PrdEditingTools;
    using MiviTro.Professional.Security;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdCommandLine;
    using MiviTro.Professional.vdDialogBoxs;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdTables;
    using MiviTro.Generics.Callback;
    using MiviTro.Professional.vdObjects.vdFileProperties;
    using MiviTro.Professional.SerializedData;

    using MiviTro.Serialize;
    using MiviTro.Render;
    using MiviTro.Professional.Actions;

    using MiviTro.Professional.OpenGLGraphicsEngine;
    using System.IO;
    
    using System.Xml.Serialization;
    

    /// <summary>
    /// Class used as a proxy container for all IFC entities
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdIFCDocument)), GuidAttribute("652D8F74-FC31-4666-B4E4-EF0C56DA9112")]
    public sealed class ixvoToDocument : vdFigure, IvdIFCDocument
    {
        #region GlobalId static dictionary

        /// <summary>
        /// Forward half of a two-way map from a global id string to the object that holds it;
        /// GlobalIdTable2 is the reverse half. The add and remove methods below change both maps
        /// together, so each id and each object appears in at most one pair. GetObjectFromGlobalId
        /// reads only this forward side.
        /// </summary>
        internal Dictionary<string, IIFCGlobalId> GlobalIdTable = new Dictionary<string, IIFCGlobalId>();
        internal Dictionary<IIFCGlobalId, string> GlobalIdTable2 = new Dictionary<IIFCGlobalId, string>();

        /// <summary>
        /// Removes an object's pair only when both directions still agree: the reverse map gives
        /// its id, and the forward map gives that same object back for that id. It returns true
        /// only in that case. A null item, an unknown item, or an id now owned by another object
        /// leaves both maps untouched and returns false.
        /// </summary>
        internal bool RemoveGlobalIdTable(IIFCGlobalId item)
        {
            if (item == null) return false;
            if (this.GlobalIdTable2.ContainsKey(item))
            {
                string strid = this.GlobalIdTable2[item];
                if (this.GlobalIdTable.ContainsKey(strid) && this.GlobalIdTable[strid] == item)
                {
                    this.GlobalIdTable.Remove(strid);
                    this.GlobalIdTable2.Remove(item);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Registers an object under its current IFCGlobalId, or moves its entry after its id has
        /// changed. Null is ignored. An unregistered object whose id is free is added to both maps.
        /// If the id is already held by another object, nothing is added and the object's id is
        /// reset through ISetIFCGlobalId instead, so two objects never share one entry.
        /// </summary>
        internal void AddToGlobalIdTable(IIFCGlobalId item)
        {
            if (item == null) return;

            string strid = item.IFCGlobalId;
            if (!GlobalIdTable2.ContainsKey(item))
            {
                if (!GlobalIdTable.ContainsKey(strid))
                {
                    GlobalIdTable.Add(strid, item);
                    GlobalIdTable2.Add(item, strid);
                }
                else
                {
                    (item as ISetIFCGlobalId).SetIFCGlobalId("");
                }
            }
            else
            {
                // The object is already registered, so the code acts only when its current id is
                // not yet a key, which means the id has changed. For example, an object stored
                // under A that now reports B loses the A pair and gains a B pair. If B is already
                // taken, or A is no longer a forward key, both maps stay as they were.
                if (!GlobalIdTable.ContainsKey(strid))
                {
                    string oldId = GlobalIdTable2[item];
                    if (GlobalIdTable.ContainsKey(oldId))
                    {
                        GlobalIdTable.Remove(oldId);
                        GlobalIdTable2.Remove(item);
                        GlobalIdTable.Add(strid, item);
                        GlobalIdTable2.Add(item, strid);
                    }
                }
            }
        }

        /// <summary>
        /// Returns an IFC entity by given global id.(Refer to IIFCEntity.IFCGlobalId
        /// </summary>
        /// <param name="id">IFC global Id as string</param>
        /// <returns>an IFC entity corresponding to the given global id</returns>
        public IIFCGlobalId GetObjectFromGlobalId(string id)
        {
            // An unknown id returns null instead of throwing.
            if (!GlobalIdTable.ContainsKey(id)) return null;
            return GlobalIdTable[id];
        }
        #endregion

        /// <summary>
        /// Gets unit of length.This unit has the highest parent with project level( refer to IfcProject.UnitsInContext)
        /// </summary>
        [GlobalizedCategory("IFC")]
        public LengthUnits LUnits
        {
            // Read from the project's units on every call, so it follows the InitLengthUnits calls
            // made by the unit constructor and by Open.
            get { return Project.Units.LUnits; }
        }
        /// <summary>
        /// Returns how many metres one of the given unit is: 1 for metre, 0.01 for centimetre,
        /// 0.001 for millimetre, 0.0254 for inch, and the IFC library's feet-to-metre factor for
        /// foot. Any other unit falls back to 1, which treats it as metres.
        /// </summary>
        internal static double UnitScale(LengthUnits lunit)
        {
            switch (lunit)
            {
                case LengthUnits.Metre:
                    return 1.0;
                case LengthUnits.Centimetre:
                    return 0.01;
                case LengthUnits.Millimetre:
                    return 0.001;
                case LengthUnits.Foot:
                    return GeometryGym.Ifc.IfcUnitAssignment.FeetToMetre;
                case LengthUnits.Inch:
                    return 0.0254;
                default:
                    return 1.0;
            }
        }

        /// <summary>
        /// Converts a given value from value's unit length to the corresponding value to the given unit length( refer to IfcProject.UnitsInContext)
        /// </summary>
        /// <param name="value">value to convert as double</param>
        /// <param name="destination">desired unit length</param>
        /// <returns>the corresponding value to the given unit length</returns>
        public double ConvertToUnit(double value, LengthUnits destination)
        {
            // Converts through metres: multiply by metres per document unit, then divide by metres
            // per destination unit. With the document in millimetres, 2500 converted to Metre
            // gives 2500 × 0.001 / 1 = 2.5. In a metre document, 3 converted to Centimetre gives 3
            // × 1 / 0.01 = 300.
            return value * ixvoToDocument.UnitScale(LUnits) / ixvoToDocument.UnitScale(destination);
        }

        /// <summary>
        /// Serialize all the figure properties into the value serializer
        /// </summary>
        /// <param name="serializer">a serializer object where the properies will be written to</param>
        public override void Serialize(Serializer serializer)
        {
            // Base properties are written first, then the project tree and the render properties,
            // under the names that DeSerialize matches on.
            base.Serialize(serializer);

            serializer.Serialize(mproject, "Project");
            
            serializer.Serialize(RenderProperties, "RenderProperties");
        }

        /// <summary>
        /// Deserialize a pair of value , name into the figure
        /// </summary>
        /// <param name="deserializer">deserializer object</param>
        /// <param name="fieldname">name of the value</param>
        /// <param name="value">value to de serialized</param>
        /// <returns>true if deserialized</returns> 
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // The base class gets the first chance at each field; only names it does not take are
            // checked here. A stored Placement is not applied on read. It is kept in mworldmatrix
            // and applied to the entities later, in OnDocumentSelected.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;

            if (fieldname == "Project")
            {
                // A deserialized project does not yet know its document, so its back reference is
                // set at once when a project is present.
                mproject = (ixvoToProject)value;
                if (mproject != null)
                    mproject.SetIFCDocument(this);
            }
            else if (fieldname == "Placement")
                mworldmatrix = (Matrix)value;
            else if (fieldname == "RenderProperties")
            {
                mRenderProperties = (ixvoToRenderProperties)value;
            }
            else
                return false;

            // True means the field was used here or by the base class. Unrecognized names return
            // false above and are left to the caller.
            return true;
        }

        /// <summary>
        /// Gets the render properties of the IFC document
        /// </summary>
        [GlobalizedCategory("IFC")]
        public ixvoToRenderProperties RenderProperties
        {
            get
            {
                return mRenderProperties;
            }
        }

        /// <summary>
        /// Supplies the unregistered document that the constructor passes to SetUnRegisterDocument,
        /// so the figure has a document before it is placed in a real one.
        /// </summary>
        vdDocumentComponent documentComponent = new vdDocumentComponent();

        private ixvoToRenderProperties mRenderProperties = new ixvoToRenderProperties();

        /// <summary>
        /// Root of the spatial tree. The constructor, Init, MatchProperties and DeSerialize each
        /// replace or rebind it, and each time call SetIFCDocument so that it points back to this
        /// document.
        /// </summary>
        ixvoToProject mproject = new ixvoToProject();

        /// <summary>
        /// Returned by IFCFileName. It keeps this default until Open finishes without an exception,
        /// or until Save writes an IFC file successfully.
        /// </summary>
        string mIfcFileName = "IFCDocument";
        /// <summary>
        /// Filled from the database header by Open; it stays empty until a file is read.
        /// </summary>
        string mFILE_SCHEMA = "";

        /// <summary>
        /// Constructs a new IFC document
        /// </summary>
        public ixvoToDocument()
            : base()
        {
            // The project is bound to this document before the unregistered document and the
            // defaults are applied.
            mproject.SetIFCDocument(this);
            SetUnRegisterDocument(documentComponent.Document);
            setDocumentDefaults();
        }
        /// <summary>
        /// Runs the public constructor, then sets the project's length units, which LUnits and
        /// ConvertToUnit read.
        /// </summary>
        internal ixvoToDocument(LengthUnits lengthUnits)
            : this()
        {

            Project.Units.InitLengthUnits(lengthUnits);
        }
        /// <summary>
        /// Copies all properties from a given one
        /// </summary>
        /// <param name="_from">IFC document to copy properties from</param>
        /// <param name="thisdocument">document that the new IFC document will be assigned to</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Matching against itself would clone and replace its own project, so it returns at
            // once.
            if (this == _from)
                return;

            base.MatchProperties(_from, thisdocument);

            ixvoToDocument from = _from as ixvoToDocument;
            if (from == null)
                return;


            // The source project is cloned, not shared, and the clone is pointed at this document
            // both as its IFC document and as its owner. Apart from the base properties, only the
            // project and the file name are taken over here.
            mproject = (ixvoToProject)from.Project.Clone();
            mproject.SetIFCDocument(this);
            mproject.InternalSetOwner(this);
            mIfcFileName = from.mIfcFileName;
        }

        /// <summary>
        /// Gets the unerline file schema as specified from the IFC standard.Refer to IFC STEP Physical File - Part 21, Section Exchange Structure, Header Section
        /// </summary>
        [GlobalizedCategory("IFC")]
        public string FILE_SCHEMA
        {
            get { return mFILE_SCHEMA; }
        }
        /// <summary>
        /// Gets the IFC opened file path
        /// </summary>
        [GlobalizedCategory("IFC")]
        public string IFCFileName
        {
            get { return mIfcFileName; }
        }



        /// <summary>
        /// Disposes the current project and starts an empty one, bound to and owned by this
        /// document. Open calls it after the file is read and before the tree is filled.
        /// </summary>
        void Init()
        {
            if (mproject != null)
                mproject.Dispose();
            mproject = new ixvoToProject();
            mproject.SetIFCDocument(this);
            mproject.InternalSetOwner(this);
        }
        /// <summary>
        /// Converts one IFC building into a building under the given site, with its storeys and
        /// their products. Every spatial item it touches is added to Decomposed and ticks the
        /// progress meter. ReadIFCProduct returns null for items already in Decomposed, so a
        /// product reachable both by containment and by decomposition is added only once.
        /// </summary>
        void ScanBuilding(ixvoToSite site, GeometryGym.Ifc.IfcBuilding ifcbuilding, Dictionary<GeometryGym.Ifc.IfcProduct, GeometryGym.Ifc.IfcProduct> Decomposed)
        {
            this.OnReadIFCItem(ifcbuilding);
            Decomposed.Add(ifcbuilding, ifcbuilding);
            this.Document.MeterProgress.Progress();

            ixvoToBuilding building = site.Buildings.Add(ifcbuilding.Name);

            (building as ISetIFCGlobalId).SetIFCGlobalId(ifcbuilding.GlobalId);

            building.PropertiesGroup.FillFromIFC(ifcbuilding, this);
            building.LongName = ifcbuilding.LongName;
            building.Description = ifcbuilding.Description;

            // An address is built only when the IFC building has one; its address lines are copied
            // one by one when present.
            if (ifcbuilding.BuildingAddress != null)
            {
                vdAddress address = new vdAddress();

                if (ifcbuilding.BuildingAddress.AddressLines != null)
                    foreach (string s in ifcbuilding.BuildingAddress.AddressLines)
                        address.AddressLines.AddItem(s);

                address.Country = ifcbuilding.BuildingAddress.Country;
                address.InternalLocation = ifcbuilding.BuildingAddress.InternalLocation;
                address.PostalBox = ifcbuilding.BuildingAddress.PostalBox;
                address.PostalCode = ifcbuilding.BuildingAddress.PostalCode;
                address.Region = ifcbuilding.BuildingAddress.Region;
                address.Town = ifcbuilding.BuildingAddress.Town;

                building.Address = address;
            }

            // Storeys come from the building's decomposition; a storey already converted through
            // another path is skipped.
            foreach (GeometryGym.Ifc.IfcBuildingStorey ifcbuildingstorey in ifcbuilding.Extract<GeometryGym.Ifc.IfcBuildingStorey>())
            {
                if (Decomposed.ContainsKey(ifcbuildingstorey))
                    continue;

                this.OnReadIFCItem(ifcbuildingstorey);
                Decomposed.Add(ifcbuildingstorey, ifcbuildingstorey);
                this.Document.MeterProgress.Progress();
                ixvoToBuildingStorey buildingstorey = building.BuildingStoreys.Add(ifcbuildingstorey.Name);
                (buildingstorey as ISetIFCGlobalId).SetIFCGlobalId(ifcbuildingstorey.GlobalId);
                buildingstorey.PropertiesGroup.FillFromIFC(ifcbuildingstorey, this);
                buildingstorey.LongName = ifcbuildingstorey.LongName;
                buildingstorey.Description = ifcbuildingstorey.Description;

                // Products come first from the spatial containment relations and then from the
                // storey's own decomposition. The second pass picks up only what the first did not
                // reach. Products with no representation give null and are not added.
                var containsElements = ifcbuildingstorey.ContainsElements;

                if (containsElements != null && containsElements.Count > 0)
                {

                    foreach (GeometryGym.Ifc.IfcRelContainedInSpatialStructure relation in containsElements)
                    {
                        if (relation.RelatedElements == null) continue;
                        if (relation.RelatedElements.Count > 0)
                        {
                            foreach (GeometryGym.Ifc.IfcProduct ifcproduct in relation.RelatedElements)
                            {
                                ixvoToProduct prod = ReadIFCProduct(ifcproduct, Decomposed);
                                if (prod != null)
                                {
                                    buildingstorey.Products.Add(prod);
                                }
                            }
                        }
                    }
                }

                foreach (GeometryGym.Ifc.IfcProduct ifcproduct in ifcbuildingstorey.Extract<GeometryGym.Ifc.IfcProduct>())
                {
                    ixvoToProduct prod = ReadIFCProduct(ifcproduct, Decomposed);
                    if (prod != null)
                    {
                        buildingstorey.Products.Add(prod);
                    }
                }
            }

            // Products decomposed directly from the building, with no storey between, go to the
            // active storey of the site's active building.
            foreach (GeometryGym.Ifc.IfcProduct ifcproduct in ifcbuilding.Extract<GeometryGym.Ifc.IfcProduct>())
            {
                ixvoToProduct prod = ReadIFCProduct(ifcproduct, Decomposed);
                if (prod != null)
                {
                    site.Buildings.Active.BuildingStoreys.Active.Products.Add(prod);
                }
            }
        }
        /// <summary>
        /// Replaces the project with the content of an IFC file and returns false if anything
        /// throws. Undo recording is off for the whole read, and DefaultPointOnPlaneEquality is
        /// captured; both are restored in finally whatever the outcome. The passes run in this
        /// order: sites and loose buildings, then declared types, then products found only through
        /// representation contexts, then any product left over, and last an error for each product
        /// never reached.
        /// </summary>
        internal bool Open(string filename)
        {
            if (this.Document == null) return false;

            this.Document.UndoHistory.PushEnable(false);

            double oldeqeq = Globals.DefaultPointOnPlaneEquality;
            bool res = true;
            try
            {
                GeometryGym.Ifc.DatabaseIfc database = new GeometryGym.Ifc.DatabaseIfc();

                // The meter covers only the file read; conversion restarts it further down, with
                // the product count as its range.
                this.Document.MeterProgress.start("Open file", 100);
                database.ReadIFCFile(filename, this.Document);
                this.Document.MeterProgress.stop();

                mFILE_SCHEMA = database.mFILE_SCHEMA;
                // The document's active pen colour is kept, set to ByBlock while figures are
                // created, and restored at the end of the try block. If an exception is thrown,
                // that restoring line is not reached.
                vdColor color = this.Document.ActivePenColor;
                this.Document.ActivePenColor = new vdColor(vdColor.ColorType.ByBlock);
                PenColor = new vdColor(vdColor.ColorType.ByBlock);


                GeometryGym.Ifc.IfcProject ifcproject = database.Project;
                // A file that fails to read throws before this line, so the existing project is
                // left as it was.
                Init();

                // The length unit is chosen by exact comparison of the database's SI scale: 0.001
                // gives millimetre, 0.01 centimetre, 0.0254 inch and the feet factor foot. Any
                // other scale, metre included, gives Metre. The unit is applied with
                // InitLengthUnits after the file's own units have been added.
                LengthUnits lu;
                if (database.ScaleSI == 0.001)
                {
                    lu = LengthUnits.Millimetre;
                }
                else if (database.ScaleSI == 0.01)
                {
                    lu = LengthUnits.Centimetre;
                }
                else if (database.ScaleSI == 0.0254)
                {
                    lu = LengthUnits.Inch;
                }
                else if (database.ScaleSI == GeometryGym.Ifc.IfcUnitAssignment.FeetToMetre)
                {
                    lu = LengthUnits.Foot;
                }
                else
                {
                    lu = LengthUnits.Metre;
                }

                Project.Name = ifcproject.Name;
                Project.LongName = ifcproject.LongName;
                Project.Phase = ifcproject.Phase;
                Project.Description = ifcproject.Description;

                // Application, organization and person come from the database factory first. They
                // are overwritten from the project's owner history when it has one; the person
                // then becomes given name, a space and family name.
                Project.ApplicationName = database.Factory.ApplicationFullName;
                Project.OrganizationName = database.Factory.Organization.Name;
                Project.PersonName = database.Factory.Person.Name;

                if (ifcproject.OwnerHistory != null)
                {
                    Project.ApplicationName = ifcproject.OwnerHistory.OwningApplication.ApplicationFullName;
                    Project.OrganizationName = ifcproject.OwnerHistory.OwningUser.TheOrganization.Name;
                    Project.PersonName = ifcproject.OwnerHistory.OwningUser.ThePerson.GivenName + " " +
                                        ifcproject.OwnerHistory.OwningUser.ThePerson.FamilyName;
                }

                // Each unit is passed on as an IfcNamedUnit; a unit of another kind is passed as
                // null by the as-cast.
                if (ifcproject.UnitsInContext != null && ifcproject.UnitsInContext.Units != null && ifcproject.UnitsInContext.Units.Count > 0)
                {

                    foreach (GeometryGym.Ifc.IfcUnit unit in ifcproject.UnitsInContext.Units)
                    {
                        Project.Units.AddItem(unit as GeometryGym.Ifc.IfcNamedUnit);
                    }
                }

                Project.Units.InitLengthUnits(lu);

                (Project as ISetIFCGlobalId).SetIFCGlobalId(ifcproject.GlobalId);
                Project.PropertiesGroup.FillFromIFC(ifcproject, this);

                // True north is read only from the first representation context, and only when
                // that context is geometric and has a TrueNorth direction.
                if (ifcproject.RepresentationContexts != null && ifcproject.RepresentationContexts.Count > 0)
                {
                    GeometryGym.Ifc.IfcGeometricRepresentationContext context =
                        ifcproject.RepresentationContexts[0] as GeometryGym.Ifc.IfcGeometricRepresentationContext;
                    if (context != null)
                    {
                        if (context.TrueNorth != null)
                        {
                            mproject.TrueNorth = new Vector(context.TrueNorth.DirectionRatioX,
                                                            context.TrueNorth.DirectionRatioY,
                                                            context.TrueNorth.DirectionRatioZ);
                        }
                    }
                }

                // Every product of the project. It is the progress range, it drives the site and
                // building pass, and it is used again for the leftover pass and the error check.
                List<GeometryGym.Ifc.IfcProduct> allProducts = ifcproject.Extract<GeometryGym.Ifc.IfcProduct>();


                // Set of items visited during this read. A product is added when it is first
                // converted, or when it is claimed as an aggregated part or an opening; every
                // later lookup skips it.
                Dictionary<GeometryGym.Ifc.IfcProduct, GeometryGym.Ifc.IfcProduct> Decomposed = new Dictionary<GeometryGym.Ifc.IfcProduct, GeometryGym.Ifc.IfcProduct>();

                this.Document.MeterProgress.start("Converting file", allProducts.Count);

                // Counts the sites seen: the first IFC site fills the project's existing Site, and
                // each later one gets a new ixvoToSite.
                int si = 0;

                // Holds content that lies outside the spatial tree. Its name is "Extra " followed
                // by an encoded new GUID. It is added to Project.Sites only when declared types or
                // leftover products are found.
                ixvoToSite mainsite = new ixvoToSite() { Name = string.Format("Extra {0}", MiviTro.Serialize.Activator.EncodeGuid(System.Guid.NewGuid())) };

                foreach (GeometryGym.Ifc.IfcProduct _prod in allProducts)
                {
                    if (_prod is GeometryGym.Ifc.IfcSite)
                    {
                        if (Decomposed.ContainsKey(_prod)) continue;

                        this.OnReadIFCItem(_prod);
                        Decomposed.Add(_prod, _prod);
                        this.Document.MeterProgress.Progress();

                        GeometryGym.Ifc.IfcSite site = _prod as GeometryGym.Ifc.IfcSite;

                        ixvoToSite _site = Project.Site;

                        if (si > 0)
                        {
                            _site = new ixvoToSite();
                        }
                        si++;

                        (_site as ISetIFCGlobalId).SetIFCGlobalId(site.GlobalId);

                        _site.PropertiesGroup.FillFromIFC(site, this);

                        _site.Name = site.Name;
                        _site.LongName = site.LongName;
                        _site.Description = site.Description;

                        if (site.SiteAddress != null)
                        {
                            vdAddress address = new vdAddress();

                            if (site.SiteAddress.AddressLines != null)
                            {
                                foreach (string s in site.SiteAddress.AddressLines)
                                    address.AddressLines.AddItem(s);
                            }

                            address.Country = site.SiteAddress.Country;
                            address.InternalLocation = site.SiteAddress.InternalLocation;
                            address.PostalBox = site.SiteAddress.PostalBox;
                            address.PostalCode = site.SiteAddress.PostalCode;
                            address.Region = site.SiteAddress.Region;
                            address.Town = site.SiteAddress.Town;

                            // Latitude and longitude are turned from degrees, minutes and seconds
                            // into decimal degrees; for example 37° 58′ 30″ gives 37 + 58/60 +
                            // 30/3600 = 37.975. The GPS position is set only when both angles
                            // exist, but the address itself is assigned either way.
                            if (site.RefLatitude != null && site.RefLongitude != null)
                            {
                                double lat = site.RefLatitude.mSeconds / 3600.0 + site.RefLatitude.mMinutes / 60.0 +
                                             site.RefLatitude.mDegrees;
                                double lng = site.RefLongitude.mSeconds / 3600.0 + site.RefLongitude.mMinutes / 60.0 +
                                             site.RefLongitude.mDegrees;

                                address.GPSLocation = new MiviTro.Geometry.GPS.GPS_POSITION(lat, lng);

                            }
                            _site.Address = address;
                        }

                        Project.Sites.Add(_site);
                        // The site's own geometry, if it has any, becomes a product of the site.
                        // ReadProductRepresentation does not touch Decomposed, which already holds
                        // the site.
                        ixvoToProduct prod = ReadProductRepresentation(site);
                        if (prod != null)
                        {
                            _site.Products.Add(prod);
                        }

                        var containsElements = site.ContainsElements;

                        if (containsElements != null && containsElements.Count > 0)
                        {
                            foreach (GeometryGym.Ifc.IfcRelContainedInSpatialStructure relation in containsElements)
                            {
                                if (relation.RelatedElements == null) continue;
                                if (relation.RelatedElements.Count > 0)
                                {
                                    foreach (GeometryGym.Ifc.IfcProduct ifcproduct in relation.RelatedElements)
                                    {
                                        // Elements tagged vdifceval are skipped. Save writes that
                                        // tag on the evaluation text element it adds, so reading
                                        // such a file does not bring the marker back in.
                                        if (ifcproduct is GeometryGym.Ifc.IfcElement && (ifcproduct as GeometryGym.Ifc.IfcElement).Tag == "vdifceval") continue;

                                        ixvoToProduct _prod1 = ReadIFCProduct(ifcproduct, Decomposed);
                                        if (_prod1 != null)
                                        {
                                            _site.Products.Add(_prod1);
                                        }
                                    }
                                }
                            }
                        }

                        // Buildings of the site go through ScanBuilding unless already converted.
                        // The site's remaining decomposed products, with the same tag skip, become
                        // site products.
                        foreach (GeometryGym.Ifc.IfcBuilding ifcbuilding in site.Extract<GeometryGym.Ifc.IfcBuilding>())
                        {
                            if (Decomposed.ContainsKey(ifcbuilding)) continue;

                            ScanBuilding(_site, ifcbuilding, Decomposed);
                        }

                        foreach (GeometryGym.Ifc.IfcProduct ifcproduct in site.Extract<GeometryGym.Ifc.IfcProduct>())
                        {
                            if (ifcproduct is GeometryGym.Ifc.IfcElement && (ifcproduct as GeometryGym.Ifc.IfcElement).Tag == "vdifceval") continue;

                            ixvoToProduct _prod1 = ReadIFCProduct(ifcproduct, Decomposed);
                            if (_prod1 != null)
                            {
                                _site.Products.Add(_prod1);
                            }
                        }

                    }
                    else if (_prod is GeometryGym.Ifc.IfcBuilding)
                    {
                        // A building met here, outside any site already handled, is placed in the
                        // project's default Site.
                        if (Decomposed.ContainsKey(_prod)) continue;

                        ScanBuilding(Project.Site, _prod as GeometryGym.Ifc.IfcBuilding, Decomposed);
                    }
                }

                // Each declaration relation becomes at most one product on the extra site. Every
                // representation map of each declared type product becomes a block named IFC_ plus
                // the map's index, together with an insert of that block. A map whose block
                // already exists is skipped, so a map shared by several types is inserted once.
                foreach (GeometryGym.Ifc.IfcRelDeclares ifcrel in ifcproject.Declares)
                {
                    vdEntities ents = new vdEntities();

                    foreach (GeometryGym.Ifc.IfcDefinitionSelect def in ifcrel.RelatedDefinitions)
                    {
                        GeometryGym.Ifc.IfcTypeProduct prod = def as GeometryGym.Ifc.IfcTypeProduct;
                        if (prod == null) continue;

                        foreach (var ifcRepresentationMap in prod.RepresentationMaps)
                        {
                            string blockName = ("IFC_" + ifcRepresentationMap.Index.ToString());
                            vdFigure fig = blockName == null ? null : Document.Blocks.FindName(blockName);
                            if (fig != null) continue;
                            vdInsert ins = UtilsForOpen.createMap(ifcRepresentationMap, null, this);

                            if (ins == null) continue;

                            if (ins.Block != null)
                            {

                                // A colour stored on the block under IFC_Color becomes the
                                // insert's pen colour. Inserts without a block are not collected.
                                var vdcolor = ins.Block.XProperties["IFC_Color"] as vdColor;

                                if (vdcolor != null)
                                    ins.PenColor = vdcolor;
                                ents.AddItem(ins);
                            }
                        }
                    }

                    // Non-deleted inserts move into a product named after the relation, with an
                    // empty type string. The temporary collection is then emptied without
                    // affecting the inserts.
                    if (ents.Count > 0)
                    {
                        Project.Sites.Add(mainsite);

                        ixvoToProduct prod = new ixvoToProduct(Document, ifcrel.Name, ifcrel.Description, ifcrel.GlobalId, "");

                        foreach (vdFigure ins in ents)
                        {
                            if (!ins.Deleted)
                            {
                                prod.Entities.AddItem(ins);
                            }
                        }
                        ents.RemoveAll();

                        mainsite.Products.Add(prod);

                    }
                }

                this.Document.MeterProgress.stop();


                // Gathers products that the spatial tree did not reach. Those linked from
                // representations in any geometric context are gathered first, then any product
                // left in allProducts. ReadIFCProduct skips everything already in Decomposed, so
                // no product is gathered twice.
                vdArray<ixvoToProduct> lostedIfcs = new vdArray<ixvoToProduct>();

                if (ifcproject.RepresentationContexts != null)
                {
                    foreach (GeometryGym.Ifc.IfcRepresentationContext context in ifcproject.RepresentationContexts)
                    {
                        GeometryGym.Ifc.IfcGeometricRepresentationContext geoconetxt = context as GeometryGym.Ifc.IfcGeometricRepresentationContext;
                        if (geoconetxt != null)
                        {
                            if (geoconetxt.RepresentationsInContext != null)
                            {
                                foreach (var rep in geoconetxt.RepresentationsInContext)
                                {
                                    foreach (var repinprod in rep.mOfProductRepresentation)
                                    {
                                        GeometryGym.Ifc.IfcProductDefinitionShape prodshape =
                                            (repinprod as GeometryGym.Ifc.IfcProductDefinitionShape);
                                        if (prodshape != null)
                                        {
                                            foreach (GeometryGym.Ifc.IfcProduct prod in prodshape.ShapeOfProduct)
                                            {
                                                ixvoToProduct _prod = ReadIFCProduct(prod, Decomposed);
                                                if (_prod != null)
                                                {
                                                    lostedIfcs.AddItem(_prod);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                foreach (GeometryGym.Ifc.IfcProduct _prod in allProducts)
                {
                    ixvoToProduct prod = ReadIFCProduct(_prod, Decomposed);
                    if (prod != null)
                    {
                        lostedIfcs.AddItem(prod);
                    }
                }

                // Leftover products go to the extra site, which is added to the project only when
                // there are some.
                if (lostedIfcs.Count > 0)
                {
                    Project.Sites.Add(mainsite);
                    foreach (ixvoToProduct prod in lostedIfcs)
                        mainsite.Products.Add(prod);
                }

                // Anything still missing from Decomposed was never converted and is reported
                // through RaiseGenericError; an IfcWall with index 42 gives "item #42 of IfcWall
                // type was not added". Products that were visited but gave no geometry are not
                // reported.
                foreach (GeometryGym.Ifc.IfcProduct _prod in allProducts)
                {
                    if (!Decomposed.ContainsKey(_prod))
                    {
                        Document.RaiseGenericError("IFC OPEN", string.Format("item #{1} of {0} type was not added", _prod.GetType().Name, _prod.Index));
                    }
                }

                this.Document.ActivePenColor = color;
                mIfcFileName = filename;
                database = null;
            }
            catch
            {
                // Any exception during reading or conversion becomes a false result; whatever was
                // built up to that point stays in the project.
                res = false;
            }
            finally
            {
                // Runs after both success and failure, restoring the equality tolerance and the
                // undo state captured before the try.
                Globals.DefaultPointOnPlaneEquality = oldeqeq;
                this.Document.UndoHistory.PopEnable();
                UtilsForOpen.printDictionay(this);
            }

            return res;
        }
        /// <summary>
        /// Called with each IFC item when it is first visited during Open; its body is empty, so
        /// the call has no effect.
        /// </summary>
        void OnReadIFCItem(GeometryGym.Ifc.IfcProduct item)
        {

        }
        /// <summary>
        /// Builds a product from an item's own representations only, at its local placement. It
        /// keeps no visit record and handles no aggregated parts or openings. It returns null when
        /// there is no representation or when no figure comes out of it; Open uses it for a site's
        /// own geometry.
        /// </summary>
        ixvoToProduct ReadProductRepresentation(GeometryGym.Ifc.IfcProduct product)
        {
            if (product.Representation == null) return null;

            // Figures are created in the product's local coordinates with the identity matrix, and
            // the world placement is set on the product, so the placement is not applied twice.
            Matrix wmatrix = UtilsForOpen.LocalPlaceMentMatrix(product.Placement as GeometryGym.Ifc.IfcLocalPlacement);

            // ldattr carries the pen colour into createfigures; its PenColor, which starts as
            // ByBlock, is copied to the product afterwards.
            vdLine ldattr = new vdLine() { PenColor = new vdColor() { ColorFlag = vdColor.ColorType.ByBlock } };
            vdEntities ents = new vdEntities();

            ents.SetUnRegisterDocument(Document);

            foreach (var rep in product.Representation.Representations)
            {
                UtilsForOpen.createfigures(rep, Matrix.Identity, ents, this, product, ldattr);
            }

            if (ents.Count == 0) return null;

            ixvoToProduct ifcproduct = new ixvoToProduct(Document, product.Name, product.Description, product.GlobalId, product.GetType().Name);
            ifcproduct.Layer = Document.Layers.Standard;
            ifcproduct.PenColor = ldattr.PenColor;
            ifcproduct.Placement = wmatrix;
            ifcproduct.PropertiesGroup.FillFromIFC(product, this);

            foreach (vdFigure f in ents)
            {
                if (!f.Deleted)
                {
                    ifcproduct.Entities.AddItem(f);
                }
            }
            // Only figures not marked deleted move into the product; RemoveAll then empties the
            // temporary list without affecting them.
            ents.RemoveAll();

            return ifcproduct;
        }
        /// <summary>
        /// Converts one IFC product, or returns null for a null product, one already visited, or
        /// one with no representation. The product is marked visited before the representation
        /// check, so an item without geometry still counts as handled and Open does not report it.
        /// Aggregated parts are merged into this product's geometry, openings may be cut from it,
        /// and the global ids of parts and filling elements are recorded as connections.
        /// </summary>
        ixvoToProduct ReadIFCProduct(GeometryGym.Ifc.IfcProduct product, Dictionary<GeometryGym.Ifc.IfcProduct, GeometryGym.Ifc.IfcProduct> Decomposed)
        {
            if (product == null) return null;

            if (Decomposed.ContainsKey(product)) return null;

            this.OnReadIFCItem(product);
            Decomposed.Add(product, product);
            this.Document.MeterProgress.Progress();

            if (product.Representation == null) return null;


            Matrix wmatrix = UtilsForOpen.LocalPlaceMentMatrix(product.Placement as GeometryGym.Ifc.IfcLocalPlacement);

            vdLine ldattr = new vdLine() { PenColor = new vdColor() { ColorFlag = vdColor.ColorType.ByBlock } };
            vdEntities ents = new vdEntities();

            ents.SetUnRegisterDocument(Document);

            foreach (GeometryGym.Ifc.IfcRepresentation rep in product.Representation.Representations)
            {
                UtilsForOpen.createfigures(rep, Matrix.Identity, ents, this, product, ldattr);
            }

            // connections is keyed by global id, so a part or filling reached twice is listed
            // once. mreps stops a representation shared by several parts from being drawn into
            // ents more than once.
            Dictionary<string, GeometryGym.Ifc.IfcProduct> connections = new Dictionary<string, GeometryGym.Ifc.IfcProduct>();

            Dictionary<GeometryGym.Ifc.IfcProductRepresentation, GeometryGym.Ifc.IfcProductRepresentation> mreps = new Dictionary<GeometryGym.Ifc.IfcProductRepresentation, GeometryGym.Ifc.IfcProductRepresentation>();

            if (product.IsDecomposedBy != null)
            {

                // Each aggregated part that has geometry and has not been visited is claimed here,
                // so it never becomes a separate product elsewhere. Its figures are added to the
                // parent's ents in the parent's coordinates, and its global id goes into
                // connections.
                foreach (GeometryGym.Ifc.IfcRelAggregates ifcrelAggregates in product.IsDecomposedBy)
                {
                    if (ifcrelAggregates.RelatedObjects != null)
                    {
                        foreach (GeometryGym.Ifc.IfcObjectDefinition def in ifcrelAggregates.RelatedObjects)
                        {
                            GeometryGym.Ifc.IfcProduct _product = def as GeometryGym.Ifc.IfcProduct;
                            if (_product == null) continue;
                            if (_product.Representation == null) continue;
                            if (Decomposed.ContainsKey(_product)) continue;

                            this.OnReadIFCItem(_product);
                            Decomposed.Add(_product, _product);

                            if (!mreps.ContainsKey(_product.Representation))
                            {
                                mreps.Add(_product.Representation,
                                          _product.Representation);
                                foreach (GeometryGym.Ifc.IfcRepresentation rep in _product.Representation.Representations)
                                {
                                    UtilsForOpen.createfigures(rep, Matrix.Identity, ents, this, product, ldattr);
                                }
                            }

                            ixvoToProduct ifcproduct1 = new ixvoToProduct(Document, _product.Name, _product.Description,
                                                                        _product.GlobalId, _product.GetType().Name);

                            ifcproduct1.PropertiesGroup.FillFromIFC(_product, this);

                            ifcproduct1.SetIFCDocument(this);


                            GeometryGym.Ifc.IfcProduct conn = _product;

                            if (conn != null && !connections.ContainsKey(conn.GlobalId))
                                connections.Add(conn.GlobalId, conn);

                        }
                    }
                }
            }

            // Openings are cut unless the IgnoreOpenningHoles flag is set in mIFCImportProperties.
            bool mIsCutOpenings = ((mIFCImportProperties & IFCImportPropertiesFlags.IgnoreOpenningHoles) == 0);

            if (product is GeometryGym.Ifc.IfcElement)
            {
                GeometryGym.Ifc.IfcElement element = product as GeometryGym.Ifc.IfcElement;

                var hasopennings = element.HasOpenings;

                if (hasopennings != null)
                {
                    // Each opening is marked visited even when cutting is off, so it does not
                    // appear later as a separate product.
                    for (int IFC_i_opening = 0; IFC_i_opening < hasopennings.Count; IFC_i_opening++)
                    {
                        GeometryGym.Ifc.IfcProduct _opening = hasopennings[IFC_i_opening].RelatedOpeningElement;

                        if (_opening != null)
                        {
                            if (!Decomposed.ContainsKey(_opening))
                            {
                                this.OnReadIFCItem(_opening);
                                Decomposed.Add(_opening, _opening);

                            }
                        }

                        // An opening's shape must be in the product's local coordinates, because
                        // the product's figures are built with the identity matrix. When the
                        // opening is placed relative to the product's placement, its relative
                        // placement is used as it is. Otherwise its world placement is combined
                        // with the inverse of the product's world matrix.
                        if (_opening != null && _opening.Representation != null  && mIsCutOpenings)
                        {
                            Matrix offsetmatrix = new Matrix();

                            GeometryGym.Ifc.IfcLocalPlacement placement = _opening.Placement as GeometryGym.Ifc.IfcLocalPlacement;

                            if (placement != null)
                            {
                                if (placement.PlacementRelTo == product.Placement)
                                {
                                    offsetmatrix = UtilsForOpen.PlaceMentMatrix(placement.RelativePlacement);
                                }
                                else
                                {
                                    offsetmatrix = wmatrix.GetInvertion() * UtilsForOpen.LocalPlaceMentMatrix(placement); ;
                                }
                            }

                            vdEntities oents = new vdEntities();
                            oents.SetUnRegisterDocument(Document);
                            foreach (GeometryGym.Ifc.IfcRepresentation rep in _opening.Representation.Representations)
                            {
                                UtilsForOpen.createfigures(rep, offsetmatrix, oents, this, product, ldattr);
                            }

                            // Each live polyface of the opening, or a mesh made from it, is
                            // subtracted from every live polyface-capable figure of the product.
                            // The count is taken before the loop, so results added during this
                            // pass are not cut again by the same piece. A later opening piece
                            // counts again and cuts those results too.
                            for (int index = 0; index < oents.Count; index++)
                            {
                                if (!oents[index].Deleted)
                                {
                                    if (oents[index] is vdPolyface || oents[index] is IToPolyface)
                                    {
                                        vdPolyface pface = (oents[index] is vdPolyface ? (vdPolyface)oents[index] : ((IToPolyface)oents[index]).ToMesh());
                                        var counter = ents.Count;

                                        for (int i = 0; i < counter; i++)
                                        {
                                            vdPrimary fig = ents[i];

                                            if (!fig.Deleted)
                                            {
                                                if ((fig is vdPolyface || fig is IToPolyface))
                                                {
                                                    // The subtraction writes into a new solid-base
                                                    // polyface built from a clone or mesh of the figure.
                                                    // The original is marked deleted and replaced only
                                                    // when the result has faces; an empty result leaves
                                                    // the figure as it was.
                                                    vdPolyface pfacenew = new vdPolyface(Document) { SelectingMode = PolyFaceSelectingMode.SolidBase };

                                                    vdPolyface vfps = (fig is vdPolyface ? (vdPolyface)fig.Clone() : ((IToPolyface)fig).ToMesh());

                                                    UtilsForOpen.CombinePolyfacesEx(pfacenew, vfps, pface, BooleanOperation.Substraction, product, Document);

                                                    if (pfacenew.FaceList.Count > 0)
                                                    {
                                                        fig.Deleted = true;
                                                        ents.AddItem(pfacenew);
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }

                            // Empties the temporary opening collection once every subtraction has
                            // used its figures.
                            oents.RemoveAll();
                        }

                        {
                            // Whether or not anything was cut, each element that fills the opening
                            // is added to connections by its global id.
                            GeometryGym.Ifc.IfcOpeningElement openingelement = _opening as GeometryGym.Ifc.IfcOpeningElement;
                            if (openingelement != null)
                            {
                                for (int fillindex = 0; fillindex < openingelement.HasFillings.Count; fillindex++)
                                {
                                    GeometryGym.Ifc.IfcRelFillsElement rfillemenet = openingelement.HasFillings[fillindex];
                                    if (rfillemenet != null)
                                    {
                                        GeometryGym.Ifc.IfcElement fillemenet = rfillemenet.RelatedBuildingElement;
                                        if (fillemenet != null && !connections.ContainsKey(fillemenet.GlobalId))
                                        {
                                            connections.Add(fillemenet.GlobalId,
                                                            fillemenet);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

            }


            // The product keeps the collected connection ids in the dictionary's key order and
            // sits on the standard layer at its world placement. It takes only figures not marked
            // deleted, so figures replaced by a cut are dropped.
            ixvoToProduct ifcproduct = new ixvoToProduct(Document, product.Name, product.Description, product.GlobalId, product.GetType().Name);

            string[] strconn = new string[connections.Count];

            connections.Keys.CopyTo(strconn, 0);

            ifcproduct.setConnections(strconn);
            ifcproduct.Layer = Document.Layers.Standard;
            ifcproduct.PenColor = ldattr.PenColor;
            ifcproduct.Placement = wmatrix;
            ifcproduct.PropertiesGroup.FillFromIFC(product, this);

            foreach (vdFigure f in ents)
            {
                if (!f.Deleted)
                {
                    ifcproduct.Entities.AddItem(f);
                }
            }
            ents.RemoveAll();

            return ifcproduct;
        }




        /// <summary>
        /// Writes the document to filename and returns whether it succeeded. A name without an IFC
        /// extension is saved as a plain drawing built by ToVDFComponent, which gives false when
        /// the project is hidden. For IFC, each product is drawn through an ifcrender that turns
        /// the drawing into an IFC representation. The product then wraps that representation into
        /// an IFC element placed under its site or storey.
        /// </summary>
        internal bool Save(string filename, ixvoToExportProperties exportprops)
        {
            if (Document == null) return false;

            if (!ixvoToComponent.IsIFCExtension(filename))
            {
                vdDocumentComponent doccomp = this.ToVDFComponent();
                if (doccomp == null) return false;
                bool saved = doccomp.Document.SaveAs(filename);
                doccomp.Dispose();
                return saved;
            }

            // Missing export properties fall back to defaults. Only the COBIE version selects the
            // COBIE model view; any other version writes IFC4.
            if (exportprops == null)
                exportprops = new ixvoToExportProperties();

            GeometryGym.Ifc.ModelView modelview = exportprops.IFCVersion == ixvoToExportProperties.IFCVersions.IFCCOBIE ? GeometryGym.Ifc.ModelView.COBIE : GeometryGym.Ifc.ModelView.Ifc4;

            GeometryGym.Ifc.DatabaseIfc database = new GeometryGym.Ifc.DatabaseIfc(false, modelview);


            database.Factory.ApplicationFullName = Project.ApplicationName;
            database.Factory.Organization.Name = Project.OrganizationName;
            database.Factory.Person.GivenName = Project.PersonName;


            // Range for the meter. It matches the loops below, which tick once per product index,
            // deleted and null entries included.
            int counter = GetAllEntitiesCount();

            Document.MeterProgress.start("Converting objects", counter);

            int ifpconversion = 20;
            // The renderer is started before any product is drawn. It is ended and disposed only
            // after the last drawing, the evaluation text included.
            ifcrender imageRender = new ifcrender(this, database, ifpconversion, filename, exportprops);
            imageRender.StartDraw(true);

            GeometryGym.Ifc.IfcProject ifcproject = new GeometryGym.Ifc.IfcProject(database, Project.Name) { LongName = Project.LongName, Description = Project.Description };

            ifcproject.UnitsInContext = new GeometryGym.Ifc.IfcUnitAssignment(database);

            foreach (ixvoToUnit unit in this.Project.Units)
            {
                ifcproject.UnitsInContext.AddUnit(unit.ToIFCUNIT(database));
            }

            // Global ids are copied from the project tree, so ids that Open read are written back
            // out.
            ifcproject.GlobalId = Project.IFCGlobalId;

            GeometryGym.Ifc.IfcGeometricRepresentationContext context = new GeometryGym.Ifc.IfcGeometricRepresentationContext(database, 0, 0.00000001);

            // Only the X and Y of the project's true north are written; Z is always 0.
            context.TrueNorth = new GeometryGym.Ifc.IfcDirection(database, Project.TrueNorth.x, Project.TrueNorth.y, 0.0);

            Project.PropertiesGroup.FillIFCXproperties(ifcproject);

            GeometryGym.Ifc.IfcSite ifcmainsite = null;
            // Deleted sites are skipped. ifcmainsite ends up as the last site written, and that is
            // where the evaluation text goes below.
            foreach (ixvoToSite site in Project.Sites)
            {
                if (site.Deleted) continue;
                ifcmainsite = new GeometryGym.Ifc.IfcSite(database, site.Name);
                ifcmainsite.LongName = site.LongName;
                ifcmainsite.Description = site.Description;
                ifcmainsite.GlobalId = site.IFCGlobalId;
                site.PropertiesGroup.FillIFCXproperties(ifcmainsite);


                GeometryGym.Ifc.IfcPostalAddress address = new GeometryGym.Ifc.IfcPostalAddress(database);
                foreach (string strings in site.Address.AddressLines)
                {
                    address.mAddressLines.Add(strings);
                }
                address.mCountry = site.Address.Country;
                address.mInternalLocation = site.Address.InternalLocation;
                address.mPostalBox = site.Address.PostalBox;
                address.mPostalCode = site.Address.PostalCode;
                address.mRegion = site.Address.Region;
                address.mTown = site.Address.Town;

                ifcmainsite.SiteAddress = new GeometryGym.Ifc.IfcPostalAddress(database, address);

                // The site's GPS latitude and longitude are written as compound plane angles.
                ifcmainsite.RefLatitude = new GeometryGym.Ifc.IfcCompoundPlaneAngleMeasure(site.Address.GPSLocation.Latitude);
                ifcmainsite.RefLongitude = new GeometryGym.Ifc.IfcCompoundPlaneAngleMeasure(site.Address.GPSLocation.Longitude);

                GeometryGym.Ifc.IfcRelAggregates aggregates = new GeometryGym.Ifc.IfcRelAggregates(database, "Project", "Site",
                                                          ifcproject, ifcmainsite);
                // mifcsite is the spatial element that products are placed under: first the site
                // for site-level products, then each storey in turn.
                GeometryGym.Ifc.IfcProduct mifcsite = ifcmainsite;

                for (int prodindex = 0; prodindex < site.Products.Count; prodindex++)
                {
                    Document.MeterProgress.Progress();

                    ixvoToProduct prod = site.Products[prodindex];

                    if (prod != null && !prod.Deleted)
                    {
                        // Each product's drawing is bracketed by StartRepresentation and
                        // EndRepresentation. An exception in Update or Draw is swallowed, so the
                        // product still gets whatever was drawn before it failed.
                        imageRender.StartRepresentation();
                        try { 
                        prod.Update();
                        prod.Draw(imageRender);
                        prod.Update(); //double security
                        }catch { }
                        GeometryGym.Ifc.IfcProductRepresentation representation = imageRender.EndRepresentation();

                        // When the product gives no IFC element of its own, it is written as an
                        // IfcVirtualElement with the same name and global id; storey products use
                        // IfcBuildingElementProxy instead.
                        GeometryGym.Ifc.IfcProduct ifcprod = prod.AsIFCElement(database, mifcsite, null, representation);

                        if (ifcprod == null)
                        {
                            GeometryGym.Ifc.IfcVirtualElement virtualElement = new GeometryGym.Ifc.IfcVirtualElement(mifcsite, null, representation);
                            virtualElement.Name = prod.Name;
                            virtualElement.GlobalId = prod.IFCGlobalId;
                        }
                    }
                }

                for (int buildingstoreyindex = 0; buildingstoreyindex < site.Buildings.Count; buildingstoreyindex++)
                {
                    ixvoToBuilding ixvoToBuilding = site.Buildings[buildingstoreyindex];



                    GeometryGym.Ifc.IfcBuilding building = new GeometryGym.Ifc.IfcBuilding(ifcmainsite, ixvoToBuilding.Name) { LongName = ixvoToBuilding.LongName, Description = ixvoToBuilding.Description };

                    building.GlobalId = ixvoToBuilding.IFCGlobalId;

                    ixvoToBuilding.PropertiesGroup.FillIFCXproperties(building);

                    address = new GeometryGym.Ifc.IfcPostalAddress(database);
                    foreach (string strings in ixvoToBuilding.Address.AddressLines)
                    {
                        address.mAddressLines.Add(strings);
                    }
                    address.mCountry = ixvoToBuilding.Address.Country;
                    address.mInternalLocation = ixvoToBuilding.Address.InternalLocation;
                    address.mPostalBox = ixvoToBuilding.Address.PostalBox;
                    address.mPostalCode = ixvoToBuilding.Address.PostalCode;
                    address.mRegion = ixvoToBuilding.Address.Region;
                    address.mTown = ixvoToBuilding.Address.Town;

                    building.BuildingAddress = new GeometryGym.Ifc.IfcPostalAddress(database, address);

                    for (int buildingstoreyindex2 = 0; buildingstoreyindex2 < ixvoToBuilding.BuildingStoreys.Count; buildingstoreyindex2++)
                    {
                        ixvoToBuildingStorey ixvoToBuildingStorey = ixvoToBuilding.BuildingStoreys[buildingstoreyindex2];

                        // Storeys are written with elevation 0, and take their global id and extra
                        // properties from the tree.
                        GeometryGym.Ifc.IfcBuildingStorey ifcstory = new GeometryGym.Ifc.IfcBuildingStorey(building, ixvoToBuildingStorey.Name, 0.0) { LongName = ixvoToBuildingStorey.LongName, Description = ixvoToBuildingStorey.Description };

                        ifcstory.GlobalId = ixvoToBuildingStorey.IFCGlobalId;

                        ixvoToBuildingStorey.PropertiesGroup.FillIFCXproperties(ifcstory);

                        mifcsite = ifcstory;

                        for (int proindex = 0; proindex < ixvoToBuildingStorey.Products.Count; proindex++)
                        {
                            Document.MeterProgress.Progress();

                            ixvoToProduct prod = ixvoToBuildingStorey.Products[proindex];

                            if (prod != null && !prod.Deleted)
                            {
                                imageRender.StartRepresentation();
                                try { 
                                prod.Update();
                                prod.Draw(imageRender);
                                prod.Update(); //double security
                                }catch { }
                                GeometryGym.Ifc.IfcProductRepresentation representation = imageRender.EndRepresentation();

                                GeometryGym.Ifc.IfcProduct ifcprod = prod.AsIFCElement(database, mifcsite, null, representation);

                                if (ifcprod == null)
                                {
                                    GeometryGym.Ifc.IfcBuildingElementProxy virtualElement = new GeometryGym.Ifc.IfcBuildingElementProxy(mifcsite, null, representation);
                                    virtualElement.Name = prod.Name;
                                    virtualElement.GlobalId = prod.IFCGlobalId;
                                }
                            }
                        }
                    }
                }
            }

            Document.MeterProgress.stop();

            // When at least one site was written and no license is found, a red text mesh is added
            // to the last site. It is written as an IfcVirtualElement tagged vdifceval, the tag
            // that Open skips when reading.
            if ((ifcmainsite != null && !LicManager.IsLicensed(typeof(ixvoToComponent))))
            {
                vdText text = new vdText(Document, "MiviTro Evaluation", new gPoint(), 1.0, VdConstHorJust.VdTextHorCenter,
                                 VdConstVerJust.VdTextVerCen, Document.TextStyles.Standard);

                text.Thickness = text.Height;
                vdEntities ents = text.Explode();
                vdFigure textmesh = null;
                if (ents.Count > 0 && ents[0] is vdPolyhatch)
                    textmesh = ((vdPolyhatch)ents[0]).ToMesh();

                if (textmesh != null)
                {
                    Matrix matrix = new Matrix();

                    // The scale is twice the bounding-box diagonal divided by 0.7 times the text
                    // length. A diagonal of 100 with the 18-character text gives 2 × 100 / (18 ×
                    // 0.7) ≈ 15.87.
                    double teststrlength = 2 * gPoint.Distance3D(BoundingBox.Min, BoundingBox.Max) / (text.TextString.Length * 0.7);

                    // X runs along the box diagonal and Z is perpendicular to both X and world Y.
                    // Y is then recomputed from Z and X, so all three axes are mutually
                    // perpendicular. The text is centred on the box midpoint.
                    Vector xd = new Vector(BoundingBox.Min, BoundingBox.Max);
                    Vector yd = new Vector(0, 1.0, 0);
                    Vector zd = Vector.CrossProduct(xd, yd);
                    yd = Vector.CrossProduct(zd, xd);

                    matrix.Xdir = xd * teststrlength;
                    matrix.Ydir = yd * teststrlength;
                    matrix.Zdir = zd * teststrlength;
                    matrix.Offset = BoundingBox.MidPoint;

                    imageRender.StartRepresentation();
                    imageRender.PushMatrix(matrix);
                    imageRender.PushPenstyle(System.Drawing.Color.Red, true, 255);
                    textmesh.Draw(imageRender);
                    imageRender.PopPenstyle();
                    imageRender.PopMatrix();
                    GeometryGym.Ifc.IfcProductRepresentation representation = imageRender.EndRepresentation();
                    GeometryGym.Ifc.IfcVirtualElement virtualElement = new GeometryGym.Ifc.IfcVirtualElement(ifcmainsite, null, representation);
                    virtualElement.Tag = "vdifceval";
                }

            }

            // The renderer is closed before writing. WriteIFCFile then saves the database, and the
            // file name is kept only if writing succeeded.
            imageRender.EndDraw();
            imageRender.Dispose();

            imageRender = null;

            Document.MeterProgress.start("Saving file", 100);
            bool res = database.WriteIFCFile(filename, this.Document);
            Document.MeterProgress.stop();

            database = null;

            if (res)
                mIfcFileName = filename;

            UtilsForOpen.printDictionay(this);

            return res;
        }
        /// <summary>
        /// Gets or sets the placement of the IFC document
        /// </summary>
        [Obsolete("This property is no longer in use.It assume always as the initial one unit length matrix", true)]
        [System.ComponentModel.BrowsableAttribute(false)]
        public Matrix Placement
        {
            // Always returns the identity matrix; any value set is ignored.
            get
            {
                return Matrix.Identity;
            }
            set
            {
            }
        }
        /// <summary>
        /// Holds a placement read by DeSerialize under the name Placement. OnDocumentSelected
        /// applies it once to all entities and then clears it.
        /// </summary>
        Matrix mworldmatrix;
        /// <summary>
        /// Transform the IFC document 
        /// </summary>
        public override void Transformby(Matrix mat)
        {
            // An identity matrix changes nothing, so the method returns early. Otherwise every
            // entity, hidden ones included, is transformed before the base figure.
            if (mat.IsUnitMatrix()) return;

            foreach (object p in GetAllEntities(false))
                ((vdFigure)p).Transformby(mat);
            base.Transformby(mat);
        }
        /// <summary>
        /// Empties the cached box so the next BoundingBox read rebuilds it, and has the owning
        /// collection refresh its bounds.
        /// </summary>
        internal void UpdateBoundingBox()
        {
            mBoundBox.Empty();
            if (this.Owner is vdEntities)
                (this.Owner as vdEntities).UpdateBounds();
        }
        /// <summary>
        /// Gets the ifc's entities boundingbox which is the min and max point that this IFC entity occupies in 3d space
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // Built lazily, under a lock, only when the box is empty and not yet calculated.
                // Emptiness is checked again inside the lock, so two threads do not both add the
                // same boxes. Only visible figures not marked deleted count.
                if (mBoundBox.IsEmpty && !mBoundBox.IsCalculated)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                            foreach (vdFigure fig in GetAllEntities(true))
                            {
                                if (!fig.Deleted)
                                    mBoundBox.AddBox(fig.BoundingBox);
                            }
                    }
                }

                return mBoundBox;
            }
        }

        /// <summary>
        /// Updates all products, local placements , representations
        /// </summary>
        public override void Update()
        {
            // The project tree is updated before the base figure.
            Project.Update();
            base.Update();
        }

        /// <summary>
        /// Explodes an ifc entity and return a the result into new collection
        /// </summary>
        public override vdEntities Explode()
        {
            // Returns clones of the visible entities; the originals are left unchanged.
            vdEntities ents = GetAllEntities(true);
            vdEntities res = new vdEntities();
            foreach (vdFigure fig in ents)
            {
                res.AddItem((vdFigure)fig.Clone());
            }
            return res;
        }

        /// <summary>
        /// Counts the product slots in the storeys and at site level of every non-deleted site,
        /// null and deleted products included. This matches the progress ticks that Save makes over
        /// the same loops.
        /// </summary>
        private int GetAllEntitiesCount()
        {
            int totalCOunter = 0;

            foreach (ixvoToSite site in Project.Sites)
            {
                if (site.Deleted) continue;

                for (int i = 0; i < site.Buildings.Count; i++)
                {
                    for (int counter = 0; counter < site.Buildings[i].BuildingStoreys.Count; counter++)
                    {
                        foreach (var item in site.Buildings[i].BuildingStoreys[counter].Products)
                        {
                            totalCOunter++;
                        }
                    }
                }
                foreach (var item in site.Products)
                {
                    totalCOunter++;
                }
            }

            return totalCOunter;

        }
        /// <summary>
        /// Every entity lookup here goes through the project; true limits the result to visible
        /// entities.
        /// </summary>
        vdEntities GetAllEntities(bool checkVisibility)
        {
            return Project.GetAllEntities(checkVisibility);
        }

        /// <summary>
        /// After the base call, only a search that has not yet found its object, in a figure not
        /// deleted, goes on to the visible entities.
        /// </summary>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            //do not change the order
            if (args.IsObjectFound)
                return;
            if (Deleted)
                return;

            vdEntities ents = GetAllEntities(true);
            ents.GetTableDependecies(args);
        }


        /// <summary>
        /// Creates an equivalent MiviTro document component
        /// </summary>
        /// <returns>a new vdDocumentCompoennt object</returns>
        public vdDocumentComponent ToVDFComponent()
        {
            // A hidden project gives null, which makes Save return false and ToVDFStreamData
            // return null.
            if (!Project.Visible) return null;

            vdDocumentComponent doccomp = new vdDocumentComponent();

            vdDocument ndoc = doccomp.Document;


            ndoc.FileProperties.CopyFrom(Document.FileProperties);

            bool assignBlocks = true;

            // Copies into the new document every table entry that the visible entities depend on.
            // An entry whose name already exists there is undeleted and reused instead of added.
            // An existing block also takes the source block's properties, because assignBlocks is
            // true.
            vdTableDependeciesArgs args = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);

            this.GetTableDependecies(args);

            foreach (vdLayer layer in args.Layers)
            {
                vdLayer vdlayer = ndoc.Layers.FindName(layer.Name);

                if (vdlayer != null)
                {
                    vdlayer.Deleted = false;
                    continue;
                }

                ndoc.Layers.AddItem(layer.Clone(ndoc) as vdLayer);
            }

            foreach (vdBlock block in args.Blocks)
            {
                vdBlock vdblock = ndoc.Blocks.FindName(block.Name);

                if (vdblock != null)
                {
                    vdblock.Deleted = false;

                    if (assignBlocks)
                        vdblock.MatchProperties(block, ndoc);
                    continue;
                }

                ndoc.Blocks.AddItem(block.Clone(ndoc) as vdBlock);
            }

            foreach (vdTextstyle tstyle in args.TextStyles)
            {
                vdTextstyle vdtstyle = ndoc.TextStyles.FindName(tstyle.Name);
                if (vdtstyle != null)
                {
                    vdtstyle.Deleted = false;
                    continue;
                }
                ndoc.TextStyles.AddItem(tstyle.Clone(ndoc) as vdTextstyle);
            }

            foreach (vdDimstyle dstyle in args.DimStyles)
            {
                vdDimstyle vddstyle = ndoc.DimStyles.FindName(dstyle.Name);

                if (vddstyle != null)
                {
                    vddstyle.Deleted = false;
                    continue;
                }
                ndoc.DimStyles.AddItem(dstyle.Clone(ndoc) as vdDimstyle);
            }

            foreach (vdLineType ltype in args.LineTypes)
            {
                vdLineType vdltype = ndoc.LineTypes.FindName(ltype.Name);
                if (vdltype != null)
                {
                    vdltype.Deleted = false;
                    continue;
                }

                ndoc.LineTypes.AddItem(ltype.Clone(ndoc) as vdLineType);
            }

            foreach (vdHatchPattern htype in args.HatchPatterns)
            {
                vdHatchPattern vdhtype = ndoc.HatchPatterns.FindName(htype.Name);
                if (vdhtype != null)
                {
                    vdhtype.Deleted = false;
                    continue;
                }
                ndoc.HatchPatterns.AddItem(htype.Clone(ndoc) as vdHatchPattern);
            }

            foreach (vdImageDef imgType in args.ImageDefs)
            {
                vdImageDef vdiType = ndoc.Images.FindName(imgType.Name);

                if (vdiType != null)
                {
                    vdiType.Deleted = false;
                    continue;
                }

                ndoc.Images.AddItem(imgType.Clone(ndoc) as vdImageDef);
            }


            // Proxy classes missing from the new document are copied into it.
            foreach (var classkvp in Document.ProxyClasses)
            {
                if (ndoc.ProxyClasses.FindName(classkvp.CommonName) == null)
                {
                    ndoc.ProxyClasses.Add(classkvp.Clone());
                }
            }

            args.Dispose();
            args = null;

            int scount = 0;

            // Builds nested blocks in the order project, site, building, storey, product; each
            // block holds inserts, at the origin, of the level below it, and model space gets one
            // insert of the project block. Names join with underscores a running counter, the
            // level kind or the product's IFC type, the long name for spatial levels, then name,
            // description and global id. The project block name starts IFC_0_Project_, and the
            // counter keeps names unique. Deleted or hidden items are left out.
            vdBlock blkall = ndoc.Blocks.Add(string.Format("IFC_{0}_{1}_{2}_{3}_{4}_{5}", scount++, "Project", Project.LongName, Project.Name, Project.Description, Project.IFCGlobalId));
            foreach (ixvoToSite site in Project.Sites)
            {
                if (site.Deleted || !site.Visible) continue;

                vdBlock blksite = ndoc.Blocks.Add(string.Format("IFC_{0}_{1}_{2}_{3}_{4}_{5}", scount++, "Site", site.LongName, site.Name, site.Description, site.IFCGlobalId));

                for (int i = 0; i < site.Buildings.Count; i++)
                {
                    ixvoToBuilding building = site.Buildings[i];
                    if (!building.Deleted && building.Visible)
                    {
                        vdBlock blkbuilding = ndoc.Blocks.Add(string.Format("IFC_{0}_{1}_{2}_{3}_{4}_{5}", scount++, "Building", building.LongName, building.Name, building.Description, building.IFCGlobalId));

                        for (int counter = 0; counter < building.BuildingStoreys.Count; counter++)
                        {
                            ixvoToBuildingStorey bstorey = building.BuildingStoreys[counter];

                            if (!bstorey.Deleted && bstorey.Visible)
                            {
                                vdBlock blkbuildingstorey = ndoc.Blocks.Add(string.Format("IFC_{0}_{1}_{2}_{3}_{4}_{5}", scount++, "BuildingStorey", bstorey.LongName, bstorey.Name, bstorey.Description, bstorey.IFCGlobalId));
                                foreach (ixvoToProduct prod in bstorey.Products)
                                {
                                    if (prod != null && !prod.Deleted && prod.Visible)
                                    {
                                        vdBlock blkprod = ndoc.Blocks.Add(string.Format("IFC_{0}_{1}_{2}_{3}_{4}", scount++, prod.IFCType, prod.Name, prod.Description, prod.IFCGlobalId));

                                        // Product figures come from Explode; proxy figures are
                                        // exploded one level further, so the block holds plain
                                        // entities.
                                        vdEntities ents1 = prod.Explode();
                                        foreach (vdFigure ent in ents1)
                                        {
                                            if (ent is IvdProxyFigure)
                                            {
                                                vdEntities ents = ent.Explode();
                                                foreach (vdFigure ent1 in ents)
                                                {
                                                    blkprod.Entities.AddItem(ent1);
                                                }

                                                continue;
                                            }
                                            blkprod.Entities.AddItem(ent);
                                        }
                                        blkbuildingstorey.Entities.AddItem(new vdInsert(ndoc, blkprod, new gPoint()));

                                    }
                                }
                                blkbuilding.Entities.AddItem(new vdInsert(ndoc, blkbuildingstorey, new gPoint()));
                            }
                        }
                        blksite.Entities.AddItem(new vdInsert(ndoc, blkbuilding, new gPoint()));
                    }
                }

                // Site-level products get blocks that are inserted directly into the site block.
                foreach (ixvoToProduct prod in site.Products)
                {
                    if (prod != null && !prod.Deleted && prod.Visible)
                    {
                        vdBlock blkprod = ndoc.Blocks.Add(string.Format("IFC_{0}_{1}_{2}_{3}_{4}", scount++, prod.IFCType, prod.Name, prod.Description, prod.IFCGlobalId));

                        vdEntities ents1 = prod.Explode();
                        foreach (vdFigure ent in ents1)
                        {
                            if (ent is IvdProxyFigure)
                            {
                                vdEntities ents = ent.Explode();
                                foreach (vdFigure ent1 in ents)
                                {
                                    blkprod.Entities.AddItem(ent1);
                                }

                                continue;
                            }
                            blkprod.Entities.AddItem(ent);
                        }
                        blksite.Entities.AddItem(new vdInsert(ndoc, blkprod, new gPoint()));

                    }
                }

                blkall.Entities.AddItem(new vdInsert(ndoc, blksite, new gPoint()));
            }
            ndoc.Model.Entities.AddItem(new vdInsert(ndoc, blkall, new gPoint()));

            return doccomp;
        }
        /// <summary>
        /// Covert's the IFC entity into VDF stream
        /// </summary>
        /// <param name="compress">when true then the stream will be compressed</param>
        /// <returns>a drawing stream</returns>
        public object ToVDFStreamData(bool compress)
        {
            // Returns the new drawing as a byte array, compressed when asked, or null when the
            // project is hidden or no stream comes back. The temporary component is disposed once
            // its stream has been made.
            vdDocumentComponent comp = ToVDFComponent();
            if (comp == null) return null;
            MemoryStream mstrm = comp.Document.ToStream(compress);
            comp.Dispose();
            if (mstrm == null) return null;
            return mstrm.ToArray();
        }

        [System.ComponentModel.BrowsableAttribute(false)]
        public override Draw3DFlagEnum Draw3DFlag
        {
            get
            {
                // Always ExcludeFromList.
                return Draw3DFlagEnum.ExcludeFromList;
            }
        }
        /// <summary>
        /// Draws the visible entities under a lock, flushing the OpenGL queue before and after. A
        /// non-default RenderProperties.EdgeEffect overrides the render's edge effect, which is put
        /// back after drawing. In IfcFigure selection mode the drawing is bracketed by
        /// PushDrawFigureList(this) and PopDrawFigureList.
        /// </summary>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                IvdOpenGLRender openGL = render.OpenGLRender;
                if (openGL != null)
                {
                    openGL.Flush(-1);
                }

                vdEntities ents = GetAllEntities(true);

                vdRenderGlobalProperties.EdgeEffectFlag edgeeffect = render.GlobalProperties.EdgeEffect;
                if (RenderProperties.EdgeEffect != vdRenderGlobalProperties.EdgeEffectFlag.Default)
                {
                    render.GlobalProperties.EdgeEffect = RenderProperties.EdgeEffect;
                }

                if (RenderProperties.SelectionMode == IfcSelectingMode.IfcFigure)
                {
                    render.PushDrawFigureList(this);
                }

                // With OpenGL, the entities are drawn as one scene only while edge drawing and
                // blending are both off. Without OpenGL, they are drawn through
                // ifcrender.DrawEntities.
                if (openGL != null)
                {
                    if (!render.IsDrawEdgeOn && !render.IsBlendingOn)
                    {
                        vdEntities.DrawScene(Document, null, null, ents, render, false);
                    }
                }
                else
                    ifcrender.DrawEntities(ents, render);

                if (RenderProperties.SelectionMode == IfcSelectingMode.IfcFigure)
                {
                    render.PopDrawFigureList();
                }
                render.GlobalProperties.EdgeEffect = edgeeffect;

                // An evaluation text is drawn when none has been set yet and no license is found.
                if (render.GlobalProperties.GetEvTxt() == null && !LicManager.IsLicensed(typeof(ixvoToComponent)))
                {
                    render.DrawEvTxt("IFC Evaluation");
                }

                if (openGL != null)
                {
                    openGL.Flush(-1);
                }
                return render.StatusDraw;
            }
        }

        /// <summary>
        /// Gets the project entity
        /// </summary>
        [System.ComponentModel.Editor(typeof(vdDialogEditor), typeof(System.Drawing.Design.UITypeEditor)), GlobalizedCategory("IFC")]
        public ixvoToProject Project
        {
            get
            {
                return mproject;
            }
        }

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }
        /// <summary>
        /// Import flags read by ReadIFCProduct; the IgnoreOpenningHoles bit stops openings from
        /// being cut.
        /// </summary>
        internal IFCImportPropertiesFlags mIFCImportProperties;

        /// <summary>
        /// In IfcFigure mode it returns true without adding anything, as it also does when there
        /// are no entities. Otherwise each entity, hidden ones included, is added on its own, and
        /// false is returned.
        /// </summary>
        public override bool AddToSelection(vdSelection set, bool checkExisting, vdSelection.AddItemCheck checking)
        {
            if (RenderProperties.SelectionMode == IfcSelectingMode.IfcFigure)
                return true;
            vdEntities ents = GetAllEntities(false);
            if (ents.Count == 0)
                return true;

            foreach (var item in ents)
                set.AddItem(item, checkExisting, checking);

            return false;
        }
        /// <summary>
        /// The project's owner follows this figure: it is this figure while the figure has an
        /// owner, and null once the figure is detached. Dispose relies on the detached case.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);

            vdBaseObject _val = owner == null ? null : this;
            if (Project != null)
                Project.InternalSetOwner(_val);
        }

        /// <summary>
        /// When the figure is placed in a document, the project is given that document and is
        /// registered if the figure is. The types below are then added to the document's activator
        /// and to its proxy class list.
        /// </summary>
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
           
            UtilsForOpen.EnsureFigureDocumentDefaults(this);
            Project.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
            {
                Project.Register();
            }
            if (document != null)
            {
                document.Activator.AddType(typeof(ixvoToRenderProperties));
                document.ProxyClasses.Add(typeof(ixvoToRenderProperties));

                document.Activator.AddType(typeof(vdAddress));
                document.ProxyClasses.Add(typeof(vdAddress));
                document.Activator.AddType(typeof(ixvoToProduct));
                document.ProxyClasses.Add(typeof(ixvoToProduct));
                document.Activator.AddType(typeof(vdProductGroup));
                document.ProxyClasses.Add(typeof(vdProductGroup));

                document.Activator.AddType(typeof(vdSectionPath));
                document.ProxyClasses.Add(typeof(vdSectionPath));
                document.Activator.AddType(typeof(vdSectionRevolved));
                document.ProxyClasses.Add(typeof(vdSectionRevolved));
                
                document.Activator.AddType(typeof(ixvoToUnit));
                document.ProxyClasses.Add(typeof(ixvoToUnit));
                document.Activator.AddType(typeof(ixvoToUnits));
                document.ProxyClasses.Add(typeof(ixvoToUnits));
              

                // A placement kept from deserialization is applied once to every entity, then
                // cleared so that a later document change does not apply it again. This happens
                // only when a document is given.
                if (mworldmatrix != null)
                    if (!mworldmatrix.IsUnitMatrix())
                    {
                        foreach (object p in GetAllEntities(false))
                            ((vdFigure)p).Transformby(mworldmatrix);
                    }
                mworldmatrix = null;
            }
        }

        /// <summary>
        /// Gets the elevation of the IFC document
        /// </summary>
        [GlobalizedCategory("IFC")]
        public double Elevation
        {
            // The lowest Z of the bounding box, so it reflects only visible figures not marked
            // deleted.
            get { return BoundingBox.Min.z; }
        }

        /// <summary>
        /// Static, so one instance is shared by every document.
        /// </summary>
        public static readonly IFCGlobals globals = new IFCGlobals();
        /// <summary>
        /// The base is disposed first, then the project is detached from its owner.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            InternalSetOwner(null);
        }
    }
}

/*
 * Holds a project's descriptive text, units, north vector, properties group and a list of sites,
 * with the active site exposed as Site. Setters for the text fields and TrueNorth call AddHistory
 * before storing the value. Owner, document and registration changes are passed down from the
 * project to its sites and properties group. Bounding box, entity collection, update and elevation
 * are all built by walking the sites. Serialize writes each field by name and DeSerialize reads
 * them back one field at a time, taking care not to add a site twice when both the saved list and
 * the saved active site are present.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
namespace ixvoTo
{
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("06D8A0F0-22F6-40C5-95B7-72892588FC45")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IvdIFCProject))]
    public sealed class ixvoToProject : ixvoToBaseObject, IIFCDocument, IvdIFCProject, IIFCGlobalId, ISetIFCGlobalId
    {


        #region PropertiesGroup
        /// <summary>
        /// Created with the object, so PropertiesGroup never returns null; DeSerialize and Clone
        /// replace this instance instead of filling it.
        /// </summary>
        ixvoToPropertiesGroup mPropertiesGroup = new ixvoToPropertiesGroup();

        public ixvoToPropertiesGroup PropertiesGroup
        {
            get { return mPropertiesGroup; }
        }
        #endregion

        #region IFCGlobalId
        /// <summary>
        /// Empty means no id has been assigned yet; the IFCGlobalId getter fills it in on first
        /// read.
        /// </summary>
        string mGlobalId = "";

        [GlobalizedCategory("IFC")]
        public string IFCGlobalId
        {
            get
            {
                // The id is created once and then kept, so repeated reads, including the one in
                // Serialize, all return the same value.
                if (mGlobalId == string.Empty) mGlobalId = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
                return mGlobalId;
            }
        }
        /// <summary>
        /// An empty argument still produces a freshly generated id rather than storing an empty
        /// one. The project is added to the document's id table only when it is already attached to
        /// a document.
        /// </summary>
        void ISetIFCGlobalId.SetIFCGlobalId(string globalid)
        {
            if (globalid == "")
                globalid = MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
            mGlobalId = globalid;
            if (IFCDocument != null)
                IFCDocument.AddToGlobalIdTable(this);

        }
        #endregion

        /// <summary>
        /// The field names written here must match the strings tested in DeSerialize, or saved
        /// values will not be read back.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(Name, "Name");
            // Reading the property rather than mGlobalId forces an id to be generated before
            // saving, so a saved project never has an empty id.
            serializer.Serialize(IFCGlobalId, "IFCGlobalId");
            serializer.Serialize(LongName, "LongName");
            serializer.Serialize(Description, "Description");
            serializer.Serialize(Phase, "Phase");
            serializer.Serialize(ApplicationName, "ApplicationName");
            serializer.Serialize(OrganizationName, "OrganizationName");
            serializer.Serialize(PersonName, "PersonName");
            serializer.Serialize(mUnits, "Units");
            serializer.Serialize(mTrueNorth, "TrueNorth");
            serializer.Serialize(PropertiesGroup, "PropertiesGroup");
            serializer.Serialize(mitems, "mitems");
            // Site and the full list are both written. On loading, the active site is only added
            // when no list has been restored.
            serializer.Serialize(Site, "Site");

        }
        /// <summary>
        /// Returns true when this method or the base consumed the field, and false for names it
        /// does not recognise. Name and IFCGlobalId are written straight to their fields, but most
        /// text fields and TrueNorth go through their setters and so also call AddHistory.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            // A single "Site" field is appended to the site list unless a "mitems" field has
            // already replaced the whole list.
            if (fieldname == "Site") { if (!mSitesLoaded) mitems.Add((ixvoToSite)value); }
            else if (fieldname == "mitems") { mitems = (ixvoToSites)value; mSitesLoaded = true; }
            else if (fieldname == "Name")  mName = (string)value;
            else if (fieldname == "IFCGlobalId") mGlobalId = (string)value;
            else if (fieldname == "LongName")  LongName = (string)value;
            else if (fieldname == "Description")  Description = (string)value;
            else if (fieldname == "Phase")  Phase = (string)value;
           else if(fieldname=="ApplicationName")  ApplicationName = (string)value;
            else if(fieldname=="OrganizationName")  OrganizationName = (string)value;
            else if (fieldname == "PersonName")  PersonName = (string)value;
            else if (fieldname == "Units")  mUnits = (ixvoToUnits)value;
            else if (fieldname == "TrueNorth")  TrueNorth = (Vector)value;
            else if (fieldname == "PropertiesGroup") mPropertiesGroup = (ixvoToPropertiesGroup)value;
          
            else return false;
          
            return true;
        }
        /// <summary>
        /// The clone keeps the same global id, and the list, units, north vector and properties are
        /// deep-copied. Its owner and document are not set.
        /// </summary>
        public override object Clone()
        {
            // mUnits and mPropertiesGroup are assigned through their fields because the Units and
            // PropertiesGroup properties have no setters.
            return new ixvoToProject()
            {
                Name = this.Name,
                LongName = this.LongName,
                Description = this.Description,
                Phase = this.Phase,
                ApplicationName = this.ApplicationName,
                OrganizationName = this.OrganizationName,
                PersonName = this.PersonName,
                mUnits = this.Units.Clone() as ixvoToUnits,
                TrueNorth = this.TrueNorth.Clone() as Vector,
                mPropertiesGroup=this.PropertiesGroup.Clone() as ixvoToPropertiesGroup,
                mitems=mitems.Clone() as ixvoToSites,
                mGlobalId=this.mGlobalId
            };

        }

      
        #region SetIFCDocument
        /// <summary>
        /// Returns false when the base refuses the document; in that case nothing else is changed.
        /// </summary>
        internal override bool SetIFCDocument(ixvoToDocument ifcdocument)
        {
            // Child sites and properties follow only when the base accepts the document. A refusal
            // leaves them attached to the previous one.
            if (!base.SetIFCDocument(ifcdocument)) return false;
            mitems.SetIFCDocument(ifcdocument);
            PropertiesGroup.SetIFCDocument(ifcdocument);
            return true;
        }
        #endregion
        #region Dispose

        /// <summary>
        /// Base cleanup runs first. InternalSetOwner(null) then detaches the project and, through
        /// its override, also detaches the sites and properties group.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            InternalSetOwner(null);
        }
        #endregion



        #region ToString
        public override string ToString()
        {
            return this.Name;
        }

        #endregion


        /// <summary>
        /// Default text for a project with no name; ToString returns it until Name is set.
        /// </summary>
        string mName = "Undefined";
        public ixvoToProject()
            : base()
        {
            // A new project always starts with one default site. The parameterless constructor is
            // also used by Clone, whose cloned site list then replaces this one.
            mitems.Add(new ixvoToSite());

        }


        /// <summary>
        /// The default north is the +Y axis, (0, 1, 0).
        /// </summary>
        MiviTro.Geometry.Vector mTrueNorth = new Vector(0, 1, 0);
        /// <summary>
        /// Specifies the north direction.
        /// </summary>
        public Vector TrueNorth
        {
            get { return mTrueNorth; }
            // AddHistory receives the new value before the field changes. Every text setter below
            // follows the same order.
            set { AddHistory("TrueNorth", value); mTrueNorth = value; }
        }


        string mApplicationName = "";
        /// <summary>
        /// Specifies the application name.
        /// </summary>
        public string ApplicationName
        {
            get { return mApplicationName; }
            set { AddHistory("ApplicationName", value); mApplicationName = value; }
        }

        string mOrganization = "";
        public string OrganizationName
        {
            get { return mOrganization; }
            set { AddHistory("OrganizationName", value); mOrganization = value; }
        }

        string mPerson = "";
        public string PersonName
        {
            get { return mPerson; }
            set { AddHistory("PersonName", value); mPerson = value; }
        }

        /// <summary>
        /// Units has no setter, so only DeSerialize and Clone replace this instance.
        /// </summary>
        ixvoToUnits mUnits = new ixvoToUnits();
        public ixvoToUnits Units
        {
            get { return mUnits; }
        }

        string mDescription = "";
        public string Description
        {
            get { return mDescription; }
            set { AddHistory("Description", value); mDescription = value; }
        }

        string mLongName = "";
        public string LongName
        {
            get { return mLongName; }
            set { AddHistory("LongName", value); mLongName = value; }
        }

        string mPhase = "";
        public string Phase
        {
            get { return mPhase; }
            set { AddHistory("Phase", value); mPhase = value; }
        }


        /// <summary>
        /// The only store of sites; Site, Sites and every geometric query read from it.
        /// </summary>
        ixvoToSites mitems = new ixvoToSites();
        /// <summary>
        /// Set once a whole site list has been restored, so a later "Site" field is not appended as
        /// a duplicate. Nothing in this class resets it to false.
        /// </summary>
        bool mSitesLoaded = false;

        /// <summary>
        /// Specifies the active site.
        /// </summary>
        [Browsable(false)]
        public ixvoToSite Site
        {
            get { return mitems.Active; }
        }

        public ixvoToSites Sites
        {
            get { return mitems; }
        }

        #region Name

        [Browsable(false)]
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

        #region OnOwnerChanged
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();

        }
        #endregion

        #region InternalSetOwner
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // The children are owned by this project, or detached when the project itself is
            // detached.
            vdBaseObject ifcowner= owner==null?null:this;
            Sites.InternalSetOwner(ifcowner);
            PropertiesGroup.InternalSetOwner(ifcowner);
        }
        #endregion

        #region OnDocumentSelected
        /// <summary>
        /// Each child receives the document first and is registered only when this project is
        /// registered, so the children stay in the same registration state as the project.
        /// </summary>
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);

            Sites.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
                Sites.Register();
            PropertiesGroup.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
                PropertiesGroup.Register();
        }
        #endregion

        #region GetBoundingBox
        /// <summary>
        /// Combines the site boxes. With no sites the result is the empty Box default.
        /// </summary>
        public Box GetBoundingBox()
        {
            // Starting from the default Box, each site's box is merged in. For example, sites
            // spanning x 0–10 and x 5–20 give a box spanning x 0–20.
            Box box = new Box();
            foreach (ixvoToSite item in Sites)
            {
                box.AddBox(item.GetBoundingBox());
            }
            return box;
        }
        #endregion

        #region Update
        public void Update()
        {
            // Updates each site in list order.
            foreach (ixvoToSite proj in Sites)
            {
                proj.Update();
            }
        }
        #endregion

        #region GetAllEntities
        /// <summary>
        /// Appends to the caller's collection rather than clearing it, so results can be gathered
        /// into one existing list. Because Visible always returns true, the check at the top never
        /// returns early.
        /// </summary>
        public void GetAllEntities(vdEntities ents, bool checkVisibility)
        {
            if (checkVisibility && !this.Visible) return;
            foreach (ixvoToSite item in Sites)
            {
                item.GetAllEntities(ents, checkVisibility);
            }
        }

        /// <summary>
        /// Converts object to flat entities.
        /// </summary>
        /// <returns>Returns the flat entities.</returns>
        public vdEntities GetAllEntities(bool checkVisibility)
        {
            // A new collection is created on each call and filled by the overload above.
            vdEntities ents = new vdEntities();
            GetAllEntities(ents, checkVisibility);
            return ents;
        }
        #endregion

        #region Visible
        [Browsable(false)]
        public bool Visible
        {
            // A project is always visible, and setting this property is ignored.
            get { return true; }
            set { }
        }
        #endregion

        #region Elevation

        /// <summary>
        /// Recomputed on every read from GetBoundingBox, so each read walks every site.
        /// </summary>
        public double Elevation
        {
            get
            {
                // The lowest z of all sites, for example 0 for sites spanning z from 0 to 12.
                return GetBoundingBox().Min.z;
            }
        }

        #endregion
    }
}

/*
 * Holds a named property set: a vdXProperties list plus a name, a long name and a description,
 * with setters that record history, persistence, cloning and enumeration over the list. The list
 * is tied into the object model through this object. InternalSetOwner makes this set the list's
 * owner, and OnDocumentSelected hands the document to the list and registers it when this set is
 * registered. Serialize writes four field names and DeSerialize accepts the same four, so the two
 * must change together.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;

namespace ixvoTo
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdIFCProperties))]
    [Guid("535296D1-C5D3-40AF-A709-7CAD6DE77075")]
    [TypeConverter(typeof(CollectionTypeConverter))]
    public  class ixvoToProperties : ixvoToBaseObject, IIFCDocument, System.Collections.IEnumerable, IvdIFCProperties
    {
        /// <summary>
        /// Property items of this set. Enumeration, cloning and serialization all go through this
        /// field, and DeSerialize can replace the instance entirely.
        /// </summary>
        vdXProperties mitems = new vdXProperties();
        string mName = "Undefined";
        string mLongName = "";
        string mDescription = "";
        public ixvoToProperties():base()
        {

        }
        public vdXProperties Properties
        {
            get { return mitems; }
        }
        [ScriptSerialize()]
        public string Name
        {
            get { return mName; }
            set
            {
                string name = value;
                // A blank or whitespace-only name is replaced with the type name plus a freshly
                // encoded GUID, so the setter never stores an empty name.
                if (name.Trim() == "")
                    name = GetType().Name + " " + MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());
                // When the owner is a named table, the table must accept the new name first. If it
                // refuses, the old name stays and no history is recorded.
                IvdNamedTable<ixvoToProperties> nt = Owner as IvdNamedTable<ixvoToProperties>;
                if ((nt != null) && (!nt.Rename(this, name)))
                    return;
                AddHistory("Name", name);
                mName = name;
            }
        }
        [ScriptSerialize("")]
        public string LongName
        {
            get { return mLongName; }
            set
            {
                AddHistory("LongName", value);
                mLongName = value;
            }
        }
        [ScriptSerialize("")]
        public string Description
        {
            get { return mDescription; }
            set
            {
                AddHistory("Description", value);
                mDescription = value;
            }
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(Name, "Name");
            serializer.Serialize(LongName, "LongName");
            serializer.Serialize(Description, "Description");
            serializer.Serialize(mitems, "mitems");
        }
        /// <summary>
        /// Base fields are tried first. Name is written straight to the field, which skips the
        /// blank check, the table rename and history. LongName and Description go through their
        /// setters and so record history.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "mitems")
                mitems = (vdXProperties)value;
            else if (fieldname == "Name")
                mName = (string)value;
            else if (fieldname == "LongName")
                LongName = (string)value;
            else if (fieldname == "Description")
                Description = (string)value;
            else
                return false;
            return true;
        }
        public override object Clone()
        {
            // The copy has no owner yet, so setting Name here performs no table rename. Each
            // property item is cloned rather than shared between the two sets.
            ixvoToProperties p = new ixvoToProperties();
            p.Name = Name;
            p.LongName = LongName;
            p.Description = Description;
            foreach (vdXProperty xp in mitems)
                p.mitems.Add(xp.Clone());
            return p;
        }

        internal override bool SetIFCDocument(ixvoToDocument ifcdocument)
	    {
            if (!base.SetIFCDocument(ifcdocument))
                return false;
            return true;
	    }
        public override string  ToString()
        {
 	         // Description, not Name, is the display text, so a set with an empty description
 	         // shows as an empty string.
 	         return Description;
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
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Items are owned by this set while it has an owner, and are detached (given a null
            // owner) when the set loses its owner.
            vdBaseObject ownr = owner == null ? null : this;
            if (Properties != null)
                Properties.InternalSetOwner(ownr);
        }
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            // The document is passed on in every case, but Register is called only when this set
            // itself is registered.
            Properties.SetUnRegisterDocument(document);
            if (IsDocumentRegister)
                Properties.Register();
        }

        #region IEnumerable Members

        public IEnumerator GetEnumerator()
        {
            return mitems.GetEnumerator();
        }

        #endregion
    }
}
